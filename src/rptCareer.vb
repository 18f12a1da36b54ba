' Pairs a typed report class for the embedded rptCareer.rpt resource with a component that creates
' it for report caching. rptCareer returns constant resource names and exposes its first five
' report sections by index. CachedrptCareer meets ICachedReport by returning a new rptCareer on
' every CreateReport call, with the component's Site copied onto it. No setter in either class
' stores anything, so each property keeps the value its getter hard-codes.
Imports System.ComponentModel

Public Class rptCareer
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' The report's file name without namespace. The setter discards assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptCareer.rpt"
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
    ''' The ResourceName value prefixed with the eLogbook namespace.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "eLogbook.rptCareer.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

#Region " Report sections "

    ''' <summary>
    ''' The five properties read Sections(0) through Sections(4) in order; for example, Section5
    ''' reads index 4. The attributes hide them from the property grid and from designer
    ''' serialization.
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
Public Class CachedrptCareer
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The default cache key will be returned (based on report name, parameter values, etc).
        Dim key As String = Nothing
        Return key
    End Function

    ''' <summary>
    ''' A new rptCareer is created on every call and takes this component's Site, which places it in
    ''' the same container.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As rptCareer = New rptCareer
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' Fixed at True. Assigning False changes nothing.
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
    ''' Fixed at False. The setter does nothing.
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
    ''' The timeout is the library's default constant, and assignments are discarded.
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
