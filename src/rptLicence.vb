''' <summary>
''' Typed wrapper for the licence renewal form CA 61-05.02 layout, rptLicence.rpt.
''' </summary>
Public Class rptLicence
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptLicence.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
