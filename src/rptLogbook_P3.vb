''' <summary>
''' Typed wrapper for the logbook printout layout with P3 columns, rptLogbook_P3.rpt.
''' </summary>
Public Class rptLogbook_P3
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptLogbook_P3.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

End Class
