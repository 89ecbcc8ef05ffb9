''' <summary>
''' Fills the receive grid as a user would, saves it as a received series, and checks the result.
''' The form should list the series and clear its inputs while leaving the heading and number cells
''' untouched. The file, read back, should hold only the rows that carry a callsign. Those received
''' reports must also reduce how many QSOs the next series to the same station may carry.
''' </summary>
Public Class ReceiveTests
    <Fact>
    Public Sub SaveRXQTCRecordsTheFilledRowsAsReceived()
        Dim QSOs As String() = Enumerable.Range(1, 9).Select(Function(i) "DL" & i & "AA 120" & i & " " & i).ToArray
        Dim FullName As String = WriteLog(QSOs)
        Using Form As Form1 = OpenLog(FullName)
            Form.TextBox_QTC_Counter.Text = "4"
            Form.TextBox_QTC_Total.Text = "2"
            Form.TextBox_QTCSendBy.Text = "OK1XX"
            Dim Grid As Control() = Form.Controls.OfType(Of FlowLayoutPanel).Single.Controls.Cast(Of Control).ToArray
            ' Input cells carry a Tag other than "Number", while untagged controls are headings;
            ' cells run time, callsign and serial for each row.
            Dim Rows As Control() = Grid.Where(Function(c) c.Tag IsNot Nothing AndAlso c.Tag <> "Number").ToArray
            ' The third row has no callsign, so the saved series below holds two reports, matching
            ' Total "2".
            Dim Values As String() = {"1100", "HA1AAA", "55", "1101", "YU2BB", "66", "1102", "", "77"}
            For i As Integer = 0 To Values.Length - 1
                Rows(i).Text = Values(i)
            Next

            Form.Button_QTC_RCV_Save.PerformClick()

            Assert.Matches("^RX: \d{4}   4/ 2 OK1XX$", Lines(Form.RichTextBox_QTCs).Single)
            Assert.All(Rows.Concat({Form.TextBox_QTC_Counter, Form.TextBox_QTC_Total, Form.TextBox_QTCSendBy}), Sub(c) Assert.Empty(c.Text))
            Assert.Equal("QTC UTC Callsign QSO Nr. QTC UTC Callsign QSO Nr. 1 2 3 4 5 6 7 8 9 10", String.Join(" ", Grid.Except(Rows).Select(Function(c) c.Text)))
            ' Reads the file back through a new QTCCheck with an empty logbook, so only the stored
            ' series matter.
            Dim Saved As QTC_Data = New QTCCheck(IO.Path.GetDirectoryName(FullName) + "/", "HELL_2023.QTC", New List(Of QSO_Data), "DA0HQ").QTC.Single
            Assert.Equal({"RX OK1XX DA0HQ 40M", "1100 HA1AAA 55 HELL", "1101 YU2BB 66 HELL"},
                         {If(Saved.QTC_send, "TX ", "RX ") + String.Join(" ", Saved.SendBy, Saved.ReceivedBy, Saved.Band)}.Concat(
                          Saved.QTCs.Select(Function(q) String.Join(" ", q.Time_On, q.Callsign, q.SRX, q.Mode))))

            ' The two received reports count toward the ten that may be exchanged with OK1XX.
            Form.TextBox_QTCSendTo.Text = "OK1XX"
            Form.Button_new_QTC.PerformClick()
            ' Ten less the two received from OK1XX leaves 8 of the nine QSOs; 1 because no TX
            ' series exists yet.
            Assert.Equal("QTC 1/8", Lines(Form.TextBox_QTC)(0))
        End Using
    End Sub
End Class
