''' <summary>
''' Checks that a record appended to the log while the form has it open is picked up. The test polls
''' the form's label for up to ten seconds, pumping messages so the change event can reach the form.
''' It then expects the new QSO to be listed last, taken as the send-to station, and counted into a
''' freshly prepared series of three.
''' </summary>
Public Class FollowTests
    <Fact>
    Public Sub AQSOAppendedToTheOpenLogIsListedAndPrepared()
        Dim FullName As String = WriteLog("DL1AAA 1200 1", "OK2BBB 1205 2")
        Using Form As Form1 = OpenLog(FullName)
            IO.File.AppendAllText(FullName, Records("HB9FFF 1230 3"))

            Dim Deadline As Date = Now.AddSeconds(10)
            Do While Form.Label1.Text <> "QTC ready: 3" AndAlso Now < Deadline
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            ' Lets a second change event of the same append run out before the form goes.
            Dim Settle As Date = Now.AddSeconds(1)
            Do While Now < Settle
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop

            Assert.Equal("QTC ready: 3", Form.Label1.Text)
            Assert.Equal("1230 HB9FFF     3", Lines(Form.RichTextBox_QSOs).Last)
            Assert.Equal("HB9FFF", Form.TextBox_QTCSendTo.Text)
            Assert.Equal("QTC 1/3", Lines(Form.TextBox_QTC)(0))
        End Using
    End Sub
End Class
