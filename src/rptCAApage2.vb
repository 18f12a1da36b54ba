' Defines a typed report class bound to the embedded rptCAApage2.rpt resource and a component that
' produces it for report caching. rptCAApage2 returns fixed resource names and exposes the
' report's first five sections by position. CachedrptCAApage2 implements ICachedReport by creating
' a new rptCAApage2 on each request and passing on its own Site. Every property setter in both
' classes discards its value, so the getters' constants always apply.
Imports System.ComponentModel

Public Class rptCAApage2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' The report's short file name. Assignments are ignored.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptCAApage2.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As System.Boolean
        Get
            Return True
        End Get
        Set(ByVal value As System.Boolean)
            '  Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The namespace-qualified form of ResourceName: eLogbook plus the same file name.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "eLogbook.rptCAApage2.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

#Region " Report sections "

    ''' <summary>
    ''' Section1 to Section5 map to section indexes 0 to 4 in order; for example, Section3 returns
    ''' Sections(2). The attributes keep them out of the property grid and designer serialization.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property


#End Region


End Class


<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptCAApage2
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The default cache key will be returned (based on report name, parameter values, etc).
        Dim key As String = Nothing
        Return key
    End Function

    ''' <summary>
    ''' Each call builds a new report and gives it this component's Site, so the report shares the
    ''' component's container.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As rptCAApage2 = New rptCAApage2
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Always True. The setter ignores its value, so this property cannot turn caching off.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always False, whatever is assigned.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns the library's default timeout constant. Setting it has no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' do nothing
        End Set
    End Property

End Class
