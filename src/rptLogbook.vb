''' <summary>
''' Typed wrapper for the logbook printout layout, rptLogbook.rpt.
''' </summary>
Public Class rptLogbook
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptLogbook.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
