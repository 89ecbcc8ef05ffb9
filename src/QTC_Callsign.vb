''' <summary>
''' Running total of reports exchanged with one partner, both directions.
''' </summary>
Public Class QTC_Callsign
    Public CallSign As String
    Public Counter As Integer
End Class
