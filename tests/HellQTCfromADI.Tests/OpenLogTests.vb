''' <summary>
''' Tests how Form1 shows a freshly opened log, how ADIF_Read copes with field names in any case and
''' with a type part, and how QTCCheck counts reports per partner.
''' </summary>
Public Class OpenLogTests
    <Fact>
    Public Sub OpeningALogListsItsReadyQSOsAndExchangedSeries()
        Dim FullName As String = WriteLog("DL1AAA 1200 1", "OK2BBB 1205 2", "SP3CCC 1210 3")
        ' The QTC file shares the log's base name, which the form also shows in GroupBox2's
        ' caption.
        IO.File.WriteAllLines(IO.Path.GetDirectoryName(FullName) + "/HELL_2023.QTC", {
            "QTC;TX;DA0HQ;DL5XYZ;40M;2023-05-13 ;1432 ;1;1", "QSO;1200;DL1AAA;1;HELL",
            "QTC;RX;OK1XX;DA0HQ;40M;2023-05-13 ;1440 ;3;1", "QSO;1100;HA1AAA;55;HELL"})

        Using Form As Form1 = OpenLog(FullName)
            Assert.EndsWith(" ---> " + FullName, Form.Text)
            Assert.Equal("DA0HQ 40M", Form.Label_MyData.Text)
            Assert.Equal("40M", Form.TextBox_QTC_Band.Text)
            Assert.Equal("HELL", Form.TextBox_QTC_Mode.Text)
            ' DL1AAA's 1200/1 QSO was already sent in the TX series, so only the other two remain
            ' as ready.
            Assert.Equal({"1205 OK2BBB     2", "1210 SP3CCC     3"}, Lines(Form.RichTextBox_QSOs))
            Assert.Equal("QTC ready: 2", Form.Label1.Text)
            Assert.Equal({"TX: 1432   1/ 1 DL5XYZ", "RX: 1440   3/ 1 OK1XX"}, Lines(Form.RichTextBox_QTCs))
            Assert.Equal("Send QTC ---> HELL_2023.QTC", Form.GroupBox2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ADIFFieldsAreReadInAnyCaseAndWithAType()
        Dim Folder As String = IO.Path.GetDirectoryName(WriteLog()) + "/"
        ' The "<call:4>" before <eoh> belongs to the header and must not yield a QSO;
        ' "<qso_date:8:d>" checks that a type after the length is accepted.
        IO.File.WriteAllText(Folder + "mixed.adi",
            "<call:4>not a QSO <eoh>" +
            "<Call:6>DL1AAA<qso_date:8:d>20230513<Time_On:6>120059<BAND:3>80M<mode:4>HELL<srx:2>17<Station_Callsign:5>DA0HQ<eor>" +
            "<CALL:6>OK2BBB<TIME_ON:4>1305<BAND:3>40M<MODE:3>RTY<SRX:1>9<STATION_CALLSIGN:5>DA0HQ<EOR>")

        Dim Log As New ADIF_Read(Folder + "mixed.adi")

        Assert.Equal({"1200 DL1AAA 17 HELL", "1305 OK2BBB 9 RTY"},
                     Log.QSOList.Select(Function(q) String.Join(" ", q.Time_On, q.Callsign, q.SRX, q.Mode)))
        ' These come from the last record, OK2BBB's, not the first.
        Assert.Equal({"DA0HQ", "40M", "RTY"}, {Log.MyCallsign, Log.MyBand, Log.MyMode})
    End Sub

    <Fact>
    Public Sub ReportsAreCountedPerPartnerStationInAnyCase()
        Dim Folder As String = IO.Path.GetDirectoryName(WriteLog()) + "/"
        IO.File.WriteAllLines(Folder + "HELL.QTC", {
            "QTC;TX;DA0HQ;dl5xyz;40M;2023-05-13 ;1432 ;1;2", "QSO;1200;DL1AAA;1;HELL", "QSO;1205;OK2BBB;2;HELL",
            "QTC;RX;DL5XYZ;DA0HQ;40M;2023-05-13 ;1440 ;1;1", "QSO;1100;HA1AAA;55;HELL",
            "QTC;RX;OK1XX;DA0HQ;40M;2023-05-13 ;1450 ;1;1", "QSO;1101;YU2BB;66;HELL"})

        Dim Check As New QTCCheck(Folder, "HELL.QTC", New List(Of QSO_Data), "DA0HQ")

        ' For dl5xyz: 2 sent plus 1 received from DL5XYZ gives 3, under the spelling seen first.
        ' OK1XX gets 1.
        Assert.Equal({"dl5xyz 3", "OK1XX 1"}, Check.QTC_By_Callsign.Select(Function(c) c.CallSign & " " & c.Counter))
    End Sub
End Class
