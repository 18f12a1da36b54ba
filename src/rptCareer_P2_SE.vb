''' <summary>
''' Typed wrapper for the career and period summary layout with single-engine P2 columns, rptCareer_P2_SE.rpt.
''' </summary>
Public Class rptCareer_P2_SE
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptCareer_P2_SE.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
