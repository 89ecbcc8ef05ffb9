Imports System.ComponentModel
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Writes the logs and QTC files that the tests open, and drives Form1 as its user would.
Module TestLog
    ' Writes HELL_2023.adi with one record for each "CALL hhmm nr" into a new folder and returns its full name.
    Function WriteLog(ParamArray QSOs() As String) As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N")) + "/"
        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllText(Folder + "HELL_2023.adi", "Test log <ADIF_VER:5>3.1.0 <EOH>" + vbLf + Records(QSOs))
        Return Folder + "HELL_2023.adi"
    End Function

    Function Records(ParamArray QSOs() As String) As String
        Dim Text As String = ""
        For Each _QSO As String In QSOs
            Dim f() As String = _QSO.Split(" "c)
            Text += String.Format("<CALL:{0}>{1}<TIME_ON:6>{2}00<BAND:3>40M<MODE:4>HELL<SRX:{3}>{4}<STATION_CALLSIGN:5>DA0HQ<EOR>{5}",
                                  f(0).Length, f(0), f(1), f(2).Length, f(2), vbLf)
        Next
        Return Text
    End Function

    ' Shows a Form1 and chooses the log in its Open dialog, as the dialog's OK does.
    Function OpenLog(FullName As String) As Form1
        Dim Form As New Form1
        Form.Show()
        Application.DoEvents()
        Form.OpenFileDialog1.FileName = FullName
        GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.OpenFileDialog1, {New CancelEventArgs})
        Return Form
    End Function

    Function Lines(Box As TextBoxBase) As String()
        Return Box.Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ' Runs Action and returns the caption of the message box it shows, closing that box.
    Function CaptionOfMessage(Action As Action) As String
        Dim Text As String = Nothing
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each _Form As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If TypeOf _Form Is Form1 Then Continue For
                                        Text = _Form.Text
                                        _Form.Close()
                                    Next
                                End Sub
        Closer.Start()
        Action()
        Closer.Dispose()
        Return Text
    End Function
End Module
