Public Class QTC_Data
    Public Band As String = ""
    Public SendBy As String = ""
    Public ReceivedBy As String = ""
    Public QDate As String = ""
    Public QTime As String = ""
    Public Counter As String = ""
    Public Total As String = ""
    ' True for a series this station sent, False for one it received.
    Public QTC_send As Boolean
    Public QTCs As New List(Of QSO_Data)
End Class
