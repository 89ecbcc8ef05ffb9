Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Reflection

Public Class StartTests
    <Fact>
    Public Sub MainFormShowsItsVersionAndTheQTCGrid()
        Using Form As New Form1
            Form.Show()
            Application.DoEvents()
            Assert.Equal("HellQTCFromADI (N0CALL) 1.0.0.0", Form.Text)
            Dim Grid As FlowLayoutPanel = Form.Controls.OfType(Of FlowLayoutPanel).Single
            ' One Callsign-tagged cell per grid row gives ten rows.
            Assert.Equal(10, Grid.Controls.Cast(Of Control).Count(Function(c) "Callsign".Equals(c.Tag)))
        End Using
    End Sub

    <Fact>
    Public Sub RememberedLogSurvivesCloseAndNewStart()
        Dim FullName As String = WriteLog("DL1AAA 1200 1")
        OpenLog(FullName).Close()
        ' The program saves its settings when it shuts down; a new start reads them from disk.
        GetType(WindowsFormsApplicationBase).GetMethod("OnShutdown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Global.HellQTCfromADI.My.MyProject.Application, Nothing)
        Global.HellQTCfromADI.My.MySettings.Default.Reload()

        Using Form As New Form1
            Form.Show()
            Application.DoEvents()
            Assert.Equal("HELL_2023.adi", Form.OpenFileDialog1.FileName)
            ' The folder keeps its trailing "/".
            Assert.Equal(IO.Path.GetDirectoryName(FullName) + "/", Form.OpenFileDialog1.InitialDirectory)
        End Using
    End Sub
End Class
