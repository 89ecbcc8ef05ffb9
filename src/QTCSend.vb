Public Class QTCSend
    Public QTCText As String
    Private FileName As String
    Private QTC As New QTC_Data

    ' Prepares the next TX series to CallTo from the oldest QSOs not yet sent, at most Counter of them.
    Public Sub New(SendTo As String, QTCCheck As QTCCheck, CallTo As String, MyCallsign As String, MyBand As String, Counter As Integer)
        FileName = QTCCheck.FileName
        QTC.QTC_send = True
        QTC.SendBy = MyCallsign
        QTC.ReceivedBy = CallTo
        QTC.Band = MyBand
        QTC.Counter = QTCCheck.QTC.FindAll(Function(q) q.QTC_send).Count + 1
        QTC.QTCs.AddRange(QTCCheck.Logbook.FindAll(Function(q) q.QTC Is Nothing).Take(Counter))
        QTC.Total = QTC.QTCs.Count

        QTCText = String.Format("QTC {0}/{1}", QTC.Counter, QTC.Total)
        For Each _QSO As QSO_Data In QTC.QTCs
            QTCText += String.Format("{0}{1} {2} {3}", vbCrLf, _QSO.Time_On, _QSO.Callsign, _QSO.SRX)
        Next
    End Sub

    Public Sub Save_QTC()
        ' Date and time in UTC with a trailing space each, as Form1 writes them for a received series.
        Dim UtcNow As Date = Date.UtcNow
        QTC.QDate = UtcNow.ToString("yyyy-MM-dd ")
        QTC.QTime = UtcNow.ToString("HHmm ")
        QTCCheck.Append(FileName, QTC)
    End Sub
End Class
