''' <summary>
''' Typed wrapper for the licence renewal form CA 61-03.06 layout, rptLicence22.rpt.
''' </summary>
Public Class rptLicence22
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptLicence22.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
