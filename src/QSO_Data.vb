Public Class QSO_Data
    Public Time_On As String = ""
    Public Callsign As String = ""
    Public SRX As String = ""
    Public Mode As String = ""
    ' The TX series that reported this QSO; Nothing while it has not been sent.
    Public QTC As QTC_Data
End Class
