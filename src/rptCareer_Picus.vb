''' <summary>
''' Typed wrapper for the career and period summary layout with Picus columns, rptCareer_Picus.rpt.
''' </summary>
Public Class rptCareer_Picus
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptCareer_Picus.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
