''' <summary>
''' Loads the QTC file into series objects, totals the reports exchanged with each partner station,
''' and marks which logbook QSOs have already gone out. The constructor parses the file line by
''' line, attaching each QSO line to the most recently read series. It then walks every series,
''' adding its report count to the partner's counter: ReceivedBy for a TX series, SendBy for an RX
''' one, matched without regard to case and kept in the spelling first seen. For each TX series it
''' sets QTC on the matching logbook QSOs. Logbook refers to the caller's list itself, so the caller
''' sees those marks. Append writes a series in the same layout, which a later QTCCheck reads back.
''' </summary>
Public Class QTCCheck
    Public QTC As New List(Of QTC_Data)
    Public Logbook As List(Of QSO_Data)
    Public QTC_By_Callsign As New List(Of QTC_Callsign)
    Public FileName As String

    ' The QTC file holds one line per series, "QTC;TX|RX;SendBy;ReceivedBy;Band;QDate;QTime;Counter;Total",
    ' each followed by one line per report, "QSO;Time_On;Callsign;SRX;Mode".
    Public Sub New(Path As String, FileNameQTC As String, QSOList As List(Of QSO_Data), MyCallsign As String)
        FileName = Path + FileNameQTC
        Logbook = QSOList

        If IO.File.Exists(FileName) Then
            For Each _Line As String In IO.File.ReadAllLines(FileName)
                Dim _Fields() As String = _Line.Split(";"c)
                If _Fields(0) = "QTC" Then
                    QTC.Add(New QTC_Data With {.QTC_send = _Fields(1) = "TX", .SendBy = _Fields(2), .ReceivedBy = _Fields(3), .Band = _Fields(4),
                                               .QDate = _Fields(5), .QTime = _Fields(6), .Counter = _Fields(7), .Total = _Fields(8)})
                ElseIf _Fields(0) = "QSO" Then
                    QTC.Last.QTCs.Add(New QSO_Data With {.Time_On = _Fields(1), .Callsign = _Fields(2), .SRX = _Fields(3), .Mode = _Fields(4)})
                End If
            Next
        End If

        For Each _QTC As QTC_Data In QTC
            Dim Partner As String = If(_QTC.QTC_send, _QTC.ReceivedBy, _QTC.SendBy)
            ' A new QTCCheck rebuilds these counters from the file alone; nothing carries over
            ' from an earlier instance.
            Dim _Counter As QTC_Callsign = QTC_By_Callsign.Find(Function(c) UCase(c.CallSign) = UCase(Partner))
            If _Counter Is Nothing Then
                _Counter = New QTC_Callsign With {.CallSign = Partner}
                QTC_By_Callsign.Add(_Counter)
            End If
            _Counter.Counter += _QTC.QTCs.Count

            If _QTC.QTC_send Then
                For Each _Report As QSO_Data In _QTC.QTCs
                    ' Callsign, time and serial must all match, case-sensitively, while Mode is
                    ' not compared; duplicate logbook entries are all marked.
                    For Each _QSO As QSO_Data In Logbook.FindAll(Function(q) q.Callsign = _Report.Callsign AndAlso q.Time_On = _Report.Time_On AndAlso q.SRX = _Report.SRX)
                        _QSO.QTC = _QTC
                    Next
                Next
            End If
        Next
    End Sub

    Public Shared Sub Append(FileName As String, QTC As QTC_Data)
        Dim Lines As New List(Of String) From {
            String.Join(";", "QTC", If(QTC.QTC_send, "TX", "RX"), QTC.SendBy, QTC.ReceivedBy, QTC.Band, QTC.QDate, QTC.QTime, QTC.Counter, QTC.Total)}
        For Each _QSO As QSO_Data In QTC.QTCs
            Lines.Add(String.Join(";", "QSO", _QSO.Time_On, _QSO.Callsign, _QSO.SRX, _QSO.Mode))
        Next
        IO.File.AppendAllLines(FileName, Lines)
    End Sub
End Class
