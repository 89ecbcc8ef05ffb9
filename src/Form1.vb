' Reads an ADIF contest log and handles QTC traffic in a Windows form: it lists logged QSOs that
' have no QTC yet and the QTC series already sent or received, builds outgoing QTC text for a
' station, and saves a received series typed into a grid. Picking a file in the dialog sets the
' path and name, derives the QTC file name, and attaches a FileWatcher. ADIFReadAgain then
' rebuilds ADIF_Read and QTCCheck and refreshes every list. When the log file's size changes, the
' watcher triggers a reread with AutoQTC on, which prepares a QTC for the last logged callsign.
' The chosen file is kept in My.Settings between runs.
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Public Class Form1
    ''' <summary>
    ''' Holds two header groups and ten entry rows of text boxes; the receive-save handler reads the
    ''' entries back through each box's Tag.
    ''' </summary>
    Private FlowP As FlowLayoutPanel = New FlowLayoutPanel
    ''' <summary>
    ''' These four fields are only scratch references while DrawFlowPanel builds cells; after it
    ''' runs they point at the last row's boxes.
    ''' </summary>
    Private TextBox_UTC As TextBox = New TextBox
    Private TextBox_Callsign As TextBox = New TextBox
    Private TextBox_QSONumber As TextBox = New TextBox
    Private TextBox_Number As TextBox = New TextBox
    ''' <summary>
    ''' Replaced each time a log file is chosen, so only the current file is watched.
    ''' </summary>
    Private FileWatcher As FileWatcher
    ' One handler instance, so RemoveHandler detaches the very delegate that AddHandler attached.
    Private FileWatcher_SizeChanged As FileWatcher.SizeChangedEventHandler = Sub()
                                                                               ADIFReadAgain()
                                                                           End Sub
    Private ADIF_Read As ADIF_Read
    Private QTCCheck As QTCCheck
    Private QTCSend As QTCSend
    Private FileName As String = "HELL_2023.adi"
    ''' <summary>
    ''' Default QTC file name; FileOk replaces it with the ADIF base name plus ".QTC", stored in the
    ''' same folder as the log.
    ''' </summary>
    Private FileNameQTC As String = "HELL.qtc"
    Private ADIFFileName As String = ""
    ''' <summary>
    ''' Keeps its trailing separator, because it is joined to the file name by plain concatenation.
    ''' </summary>
    Private ADIFFilePath As String = ""
    Private DefaultAppName As String = ""

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ADIFFileName = My.Settings.ADIFFileName
        ADIFFilePath = My.Settings.ADIFFilePath
        Me.Text = Me.Text + " " + My.Application.Info.Version.ToString
        ' The bare title is captured once so FileOk can rebuild it without appending file names
        ' repeatedly.
        DefaultAppName = Me.Text


    End Sub

    Private Sub Form1_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Stores the last chosen log so Load can restore it next time.
        My.Settings.ADIFFileName = ADIFFileName
        My.Settings.ADIFFilePath = ADIFFilePath
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        DrawFlowPanel()
        ' Presets the dialog to the last log, so reopening starts in that file and folder.
        Me.OpenFileDialog1.FileName = ADIFFileName
        Me.OpenFileDialog1.InitialDirectory = ADIFFilePath
    End Sub

    ''' <summary>
    ''' Every control update goes through Invoke, because the method also runs from the
    ''' FileWatcher's SizeChanged handler as well as from UI handlers. Only that handler leaves
    ''' AutoQTC at True; the buttons and FileOk pass False so typed text is not overwritten.
    ''' </summary>
    Private Sub ADIFReadAgain(Optional AutoQTC As Boolean = True)
        ADIF_Read = New ADIF_Read(ADIFFilePath + ADIFFileName)

        Me.Label_MyData.Invoke(Sub()
                                   Me.Label_MyData.Text = String.Format("{0} {1}", ADIF_Read.MyCallsign, ADIF_Read.MyBand)
                               End Sub
        )

        ' Must follow the ADIF_Read rebuild, since it takes that object's QSO list and own
        ' callsign.
        QTCCheck = New QTCCheck(ADIFFilePath, FileNameQTC, ADIF_Read.QSOList, ADIF_Read.MyCallsign)

        Me.TextBox_QTC_Band.Invoke(Sub()
                                       Me.TextBox_QTC_Band.Text = ADIF_Read.MyBand
                                   End Sub
            )

        Me.TextBox_QTC_Mode.Invoke(Sub()
                                       Me.TextBox_QTC_Mode.Text = ADIF_Read.MyMode
                                   End Sub
            )


        RichTextBox_QSOs.Invoke(Sub()
                                    Me.RichTextBox_QSOs.Clear()
                                End Sub
        )

        Dim NewQSO As Integer = 0
        ' An entry counts as new while its QTC field is Nothing; those entries are listed and
        ' counted.
        For Each _QSO In Me.QTCCheck.Logbook
            If _QSO.QTC Is Nothing Then
                NewQSO += 1
                Me.RichTextBox_QSOs.Invoke(Sub()
                                               ' Time, callsign left-aligned to ten characters,
                                               ' then the received serial, for example "1203 DL1ABC
                                               ' 045".
                                               Me.RichTextBox_QSOs.AppendText(String.Format("{0} {1,-10} {2}{3}", _QSO.Time_On, _QSO.Callsign, _QSO.SRX, vbCrLf))
                                           End Sub
                )
            End If
        Next
        Me.RichTextBox_QSOs.Invoke(Sub()
                                       Me.RichTextBox_QSOs.SelectionStart = 0
                                       Me.RichTextBox_QSOs.ScrollToCaret()
                                   End Sub
        )

        Me.Label1.Invoke(Sub()
                             ' The label's Tag holds its caption prefix, so the count is appended
                             ' to a fixed text each refresh.
                             Me.Label1.Text = Me.Label1.Tag & NewQSO
                         End Sub
            )

        Me.RichTextBox_QTCs.Invoke(Sub()
                                       Me.RichTextBox_QTCs.Clear()
                                   End Sub
            )

        For Each _QTC As QTC_Data In QTCCheck.QTC
            Me.RichTextBox_QTCs.Invoke(Sub()
                                           If _QTC.QTC_send Then
                                               ' Sent series show the receiving station and
                                               ' received ones the sender; {2,2} right-aligns the
                                               ' counter, giving lines such as "TX: 1203  3/10
                                               ' DL1ABC".
                                               RichTextBox_QTCs.AppendText(String.Format("TX: {1} {2,2}/{3,2} {4}{5}", _QTC.QDate, _QTC.QTime, _QTC.Counter, _QTC.Total, _QTC.ReceivedBy, vbCrLf))
                                           Else
                                               RichTextBox_QTCs.AppendText(String.Format("RX: {1} {2,2}/{3,2} {4}{5}", _QTC.QDate, _QTC.QTime, _QTC.Counter, _QTC.Total, _QTC.SendBy, vbCrLf))
                                           End If
                                       End Sub
                )
        Next

        If AutoQTC = True Then
            ' Last needs a non-empty QSO list; on an empty list it throws.
            QTC_Send_Preparation(ADIF_Read.QSOList.Last.Callsign)
        End If

    End Sub

    Private Sub Button_new_QTC_Click_1(sender As Object, e As EventArgs) Handles Button_new_QTC.Click
        ' Manual preparation needs a target callsign; the automatic path supplies its own.
        If TextBox_QTCSendTo.Text = "" Then
            MsgBox("Please enter a Callsign where to send the QTC")
            Exit Sub
        End If

        QTC_Send_Preparation()

    End Sub

    ''' <summary>
    ''' The limit starts at 10 and drops by every count QTCCheck records for the target call, summed
    ''' over duplicate entries. With 7 already exchanged, Counter is 3 and QTCSend gets at most 3;
    ''' at 0 or below nothing is built.
    ''' </summary>
    Private Sub QTC_Send_Preparation(Optional Callsign As String = Nothing)
        Dim Counter As Integer = 10
        Dim CallTo As String = UCase(Me.TextBox_QTCSendTo.Text)

        If Callsign IsNot Nothing Then
            CallTo = UCase(Callsign)

            ' Writing the call into the box first makes the loop below compare against the same
            ' call in both the automatic and manual paths.
            Me.TextBox_QTCSendTo.Invoke(Sub()
                                            Me.TextBox_QTCSendTo.Text = CallTo
                                        End Sub
              )
        End If

        For Each _Counter As QTC_Callsign In Me.QTCCheck.QTC_By_Callsign
            If UCase(_Counter.CallSign) = UCase(Me.TextBox_QTCSendTo.Text) Then
                Counter -= _Counter.Counter
            End If
        Next
        If Counter > 0 Then
            QTCSend = New QTCSend(Me.TextBox_QTCSendTo.Text, QTCCheck, CallTo, ADIF_Read.MyCallsign, ADIF_Read.MyBand, Counter)

            Me.TextBox_QTC.Invoke(Sub()
                                      Me.TextBox_QTC.Text = QTCSend.QTCText
                                      ' The closing query line is added to the generated text
                                      ' shown to the operator.
                                      Me.TextBox_QTC.AppendText(vbCrLf + "QTC END QSL?")
                                  End Sub
                )
        Else
            Me.TextBox_QTC.Invoke(Sub()
                                      Me.TextBox_QTC.Text = ""
                                  End Sub
                )
            MsgBox("Already 10 QTCs exchanged with " + CallTo, , "QTC")
        End If
    End Sub

    Private Sub Button_QTC_Save_Click_1(sender As Object, e As EventArgs) Handles Button_QTC_Save.Click
        ' A non-empty box means QTCSend has been prepared, so Save_QTC has an object to work on.
        If Me.TextBox_QTC.Text <> "" Then
            QTCSend.Save_QTC()
            Me.TextBox_QTC.Invoke(Sub()
                                      Me.TextBox_QTC.Clear()
                                  End Sub
            )
            Me.TextBox_QTCSendTo.Invoke(Sub()
                                            Me.TextBox_QTCSendTo.Clear()
                                        End Sub
            )

            ' Rereads without AutoQTC so the cleared boxes are not refilled right away.
            ADIFReadAgain(False)

        End If

    End Sub

    ''' <summary>
    ''' At 520 pixels wide the panel wraps rows of four boxes, so the two caption groups and the
    ''' entry rows lay out in two columns. Caption boxes get no Tag and are skipped when reading
    ''' back.
    ''' </summary>
    Private Sub DrawFlowPanel()

        Me.FlowP.Width = 520
        Me.FlowP.Height = 160
        Me.FlowP.Tag = ""
        Me.FlowP.Location = New Point(180, 360)

        For _Group As Integer = 1 To 2
            TextBox_Number = New TextBox
            With Me.TextBox_Number
                .Anchor = AnchorStyles.Left
                .Text = "QTC"
                .Height = 22
                .Width = 30
                .RightToLeft = RightToLeft.Yes
                .Enabled = False
                .BackColor = SystemColors.Control
                .ReadOnly = True
                .TabStop = False
            End With
            Me.FlowP.Controls.Add(TextBox_Number)

            TextBox_UTC = New TextBox
            With Me.TextBox_UTC
                .Anchor = AnchorStyles.Left
                .Text = "UTC"
                .Height = 22
                .Width = 44
                .RightToLeft = RightToLeft.No
                .ReadOnly = True
                .TabStop = False
            End With
            Me.FlowP.Controls.Add(TextBox_UTC)

            TextBox_Callsign = New TextBox
            With Me.TextBox_Callsign
                .Anchor = AnchorStyles.Left
                .Text = "Callsign"
                .Height = 22
                .Width = 110
                .RightToLeft = RightToLeft.No
                .ReadOnly = True
                .TabStop = False
            End With
            Me.FlowP.Controls.Add(TextBox_Callsign)

            TextBox_QSONumber = New TextBox
            With Me.TextBox_QSONumber
                .Anchor = AnchorStyles.Left
                .Text = "QSO Nr."
                .Height = 22
                .Width = 44
                .RightToLeft = RightToLeft.No
                .ReadOnly = True
                .TabStop = False
            End With
            Me.FlowP.Controls.Add(TextBox_QSONumber)
        Next _Group

        For _Row As Integer = 1 To 10

            TextBox_Number = New TextBox
            With Me.TextBox_Number
                .Anchor = AnchorStyles.Left
                .Text = _Row
                .Height = 22
                .Width = 30
                .RightToLeft = RightToLeft.Yes
                .Enabled = False
                .BackColor = SystemColors.Control
                ' Tag "Number" marks the start of a row; the receive parser closes the previous
                ' QSO on each one.
                .Tag = "Number"
            End With
            Me.FlowP.Controls.Add(TextBox_Number)

            TextBox_UTC = New TextBox
            With Me.TextBox_UTC
                .Anchor = AnchorStyles.Left
                .Text = ""
                .Height = 22
                .Width = 44
                .RightToLeft = RightToLeft.No
                ' All four boxes in a row share one TabIndex, rising by ten per row: row 3 gives
                ' 131.
                .TabIndex = 100 + _Row * 10 + 1
                .Tag = "UTC"
            End With
            Me.FlowP.Controls.Add(TextBox_UTC)

            TextBox_Callsign = New TextBox
            With Me.TextBox_Callsign
                .Anchor = AnchorStyles.Left
                .Text = ""
                .Height = 22
                .Width = 110
                .RightToLeft = RightToLeft.No
                .TabIndex = 100 + _Row * 10 + 1
                .Tag = "Callsign"
                .CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
            End With
            Me.FlowP.Controls.Add(TextBox_Callsign)

            TextBox_QSONumber = New TextBox
            With Me.TextBox_QSONumber
                .Anchor = AnchorStyles.Left
                .Text = ""
                .Height = 22
                .Width = 44
                .RightToLeft = RightToLeft.No
                .TabIndex = 100 + _Row * 10 + 1
                .Tag = "QSONumber"
            End With
            Me.FlowP.Controls.Add(TextBox_QSONumber)

        Next _Row

        Me.Controls.Add(Me.FlowP)
    End Sub

    Private Sub Button_QTC_RCV_Save_Click(sender As Object, e As EventArgs) Handles Button_QTC_RCV_Save.Click
        Dim New_QTC_RX As New QTC_Data
        Dim New_QSO_RX As New QSO_Data

        New_QTC_RX.Band = Me.TextBox_QTC_Band.Text
        New_QTC_RX.SendBy = Me.TextBox_QTCSendBy.Text
        New_QTC_RX.ReceivedBy = ADIF_Read.MyCallsign
        ' Year, two-digit month and day joined by dashes, with a trailing space; the time is hours
        ' and minutes without a separator, also with a trailing space.
        New_QTC_RX.QDate = String.Format("{0}-{1}-{2} ", Date.UtcNow.Year, Date.UtcNow.Month.ToString("00"), Date.UtcNow.Day.ToString("00"))
        New_QTC_RX.QTime = String.Format("{0}{1} ", Date.UtcNow.Hour.ToString("00"), Date.UtcNow.Minute.ToString("00"))
        New_QTC_RX.Counter = Me.TextBox_QTC_Counter.Text
        New_QTC_RX.Total = Me.TextBox_QTC_Total.Text


        ' Controls are walked in the order DrawFlowPanel added them, so the UTC, Callsign and
        ' QSONumber fields fill the QSO opened by the preceding Number box. Rows whose callsign is
        ' empty are dropped.
        For Each obj_c In Me.FlowP.Controls
            Select Case obj_c.tag
                Case "Number"
                    If New_QSO_RX.Callsign <> "" Then
                        New_QTC_RX.QTCs.Add(New_QSO_RX)
                    End If
                    New_QSO_RX = New QSO_Data
                    New_QSO_RX.Mode = ADIF_Read.MyMode
                Case "UTC"
                    New_QSO_RX.Time_On = obj_c.text
                Case "Callsign"
                    New_QSO_RX.Callsign = obj_c.text
                Case "QSONumber"
                    New_QSO_RX.SRX = obj_c.text
            End Select
        Next
        ' The last row has no Number box after it, so it is added here.
        If New_QSO_RX.Callsign <> "" Then
            New_QTC_RX.QTCs.Add(New_QSO_RX)
        End If

        ' Writing happens in the constructor; the reread afterwards shows the new series in the
        ' list.
        Dim QTCrxSave As New QTCrxSave(ADIFFilePath, FileNameQTC, New_QTC_RX)
        ADIFReadAgain(False)

        ' Only the input boxes are cleared; the header captions and row numbers stay.
        For Each obj_c In Me.FlowP.Controls
            Select Case obj_c.tag
                Case "UTC", "Callsign", "QSONumber"
                    obj_c.text = ""
            End Select
        Next

        Me.TextBox_QTC_Counter.Text = ""
        Me.TextBox_QTC_Total.Text = ""
        Me.TextBox_QTCSendBy.Text = ""

    End Sub

    Private Sub OpenADIFLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenADIFLogToolStripMenuItem.Click
        ' The work is done in FileOk, which runs only when a file is accepted.
        OpenFileDialog1.ShowDialog()

    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As CancelEventArgs) Handles OpenFileDialog1.FileOk
        Dim pattern_path As String = "^(.+[\\/])([^\\/]+)$"
        Dim pattern_file As String = "^(.+)\.(.+)$"

        ' A name with no slash or backslash leaves the current file, watcher and title unchanged.
        If Regex.IsMatch(sender.filename, pattern_path) = True Then

            Dim m As Match = Regex.Match(sender.filename, pattern_path)
            ' The greedy first group splits at the last backslash or slash, so "C:\logs\HELL.adi" gives
            ' path "C:\logs\" and name "HELL.adi", and "/logs/HELL.adi" gives "/logs/". The trailing
            ' separator is kept because callers join path and name with plain concatenation.
            ADIFFilePath = m.Groups(1).ToString
            ADIFFileName = m.Groups(2).ToString
            Me.Text = DefaultAppName + String.Format(" ---> {0}{1}", ADIFFilePath, ADIFFileName)

            If Not FileWatcher Is Nothing Then
                ' Detaches the old watcher so its size events no longer trigger rereads.
                RemoveHandler FileWatcher.SizeChanged, FileWatcher_SizeChanged
            End If
            FileWatcher = New FileWatcher(ADIFFilePath, ADIFFileName)
            AddHandler FileWatcher.SizeChanged, FileWatcher_SizeChanged

            ' The greedy first group splits at the last dot, so "HELL_2023.adi" gives
            ' "HELL_2023.QTC"; a name without a dot just gets ".QTC" appended.
            If Regex.IsMatch(ADIFFileName, pattern_file) = True Then
                m = Regex.Match(ADIFFileName, pattern_file)
                FileNameQTC = m.Groups(1).ToString + ".QTC"
            Else
                FileNameQTC = ADIFFileName + ".QTC"
            End If
            ' The group box Tag holds its caption prefix, so the QTC file name replaces the old
            ' one each time.
            Me.GroupBox2.Text = GroupBox2.Tag & String.Format(" ---> {0}", FileNameQTC)
            ADIFReadAgain(False)
        End If
    End Sub

    Private Sub TextBox_QTCSendTo_TextChanged(sender As Object, e As EventArgs) Handles TextBox_QTCSendTo.TextChanged

    End Sub
End Class
