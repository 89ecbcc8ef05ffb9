''' <summary>
''' Tests preparing and saving TX series. A new series takes the unsent QSOs in log order, and
''' saving it marks them as sent, so none stay listed as ready. Across series, at most ten reports
''' go to one station, whatever the case of its callsign.
''' </summary>
Public Class SendTests
    <Fact>
    Public Sub NewQTCPreparesTheSeriesAndSaveTXQTCRecordsItAsSent()
        Using Form As Form1 = OpenLog(WriteLog("DL1AAA 1200 1", "OK2BBB 1205 2", "SP3CCC 1210 3"))
            Form.TextBox_QTCSendTo.Text = "DL5XYZ"
            Form.Button_new_QTC.PerformClick()
            Assert.Equal({"QTC 1/3", "1200 DL1AAA 1", "1205 OK2BBB 2", "1210 SP3CCC 3", "QTC END QSL?"}, Lines(Form.TextBox_QTC))

            Form.Button_QTC_Save.PerformClick()

            Assert.Empty(Lines(Form.RichTextBox_QSOs))
            Assert.Equal("QTC ready: 0", Form.Label1.Text)
            Assert.Matches("^TX: \d{4}   1/ 3 DL5XYZ$", Lines(Form.RichTextBox_QTCs).Single)
        End Using
    End Sub

    <Fact>
    Public Sub NoMoreThanTenReportsGoToOneStationAcrossSeries()
        Dim QSOs As String() = Enumerable.Range(1, 12).Select(Function(i) "DL" & i & "AA 12" & i.ToString("00") & " " & i).ToArray
        Using Form As Form1 = OpenLog(WriteLog(QSOs))
            Form.TextBox_QTCSendTo.Text = "DL5XYZ"
            Form.Button_new_QTC.PerformClick()
            ' Twelve QSOs are ready, but only ten go to DL5XYZ.
            Assert.Equal("QTC 1/10", Lines(Form.TextBox_QTC)(0))
            Form.Button_QTC_Save.PerformClick()

            Form.TextBox_QTCSendTo.Text = "dl5xyz"
            ' The lowercase spelling still counts as DL5XYZ, whose ten are used up, so the form
            ' shows a message captioned "QTC" and prepares nothing.
            Assert.Equal("QTC", CaptionOfMessage(AddressOf Form.Button_new_QTC.PerformClick))
            Assert.Empty(Form.TextBox_QTC.Text)

            Form.TextBox_QTCSendTo.Text = "OK1XX"
            Form.Button_new_QTC.PerformClick()
            ' OK1XX gets the two left over, as series 2 since one TX series is saved.
            Assert.Equal({"QTC 2/2", "1211 DL11AA 11", "1212 DL12AA 12", "QTC END QSL?"}, Lines(Form.TextBox_QTC))
        End Using
    End Sub
End Class
