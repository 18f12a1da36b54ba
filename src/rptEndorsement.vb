''' <summary>
''' Typed wrapper for the endorsements form layout, rptEndorsement.rpt.
''' </summary>
Public Class rptEndorsement
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptEndorsement.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
