Public Class QTCrxSave
    ' Appends a received series to the QTC file, where QTCCheck reads it back as an RX series.
    Public Sub New(Path As String, FileNameQTC As String, QTC As QTC_Data)
        QTCCheck.Append(Path + FileNameQTC, QTC)
    End Sub
End Class
