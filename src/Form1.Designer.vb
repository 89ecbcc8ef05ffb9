<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label_MyData = New System.Windows.Forms.Label()
        Me.Button_QTC_Save = New System.Windows.Forms.Button()
        Me.TextBox_QTC = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RichTextBox_QTCs = New System.Windows.Forms.RichTextBox()
        Me.TextBox_QTCSendTo = New System.Windows.Forms.TextBox()
        Me.Button_new_QTC = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RichTextBox_QSOs = New System.Windows.Forms.RichTextBox()
        Me.TextBox_QTC_Band = New System.Windows.Forms.TextBox()
        Me.TextBox_QTCSendBy = New System.Windows.Forms.TextBox()
        Me.TextBox_QTC_Total = New System.Windows.Forms.TextBox()
        Me.TextBox_QTC_Counter = New System.Windows.Forms.TextBox()
        Me.Button_QTC_RCV_Save = New System.Windows.Forms.Button()
        Me.TextBox_QTC_Mode = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenADIFLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip_1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label_MyData)
        Me.GroupBox2.Controls.Add(Me.Button_QTC_Save)
        Me.GroupBox2.Controls.Add(Me.TextBox_QTC)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.RichTextBox_QTCs)
        Me.GroupBox2.Controls.Add(Me.TextBox_QTCSendTo)
        Me.GroupBox2.Controls.Add(Me.Button_new_QTC)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.RichTextBox_QSOs)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(682, 326)
        Me.GroupBox2.TabIndex = 84
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "Send QTC"
        Me.GroupBox2.Text = "Send QTC"
        '
        'Label_MyData
        '
        Me.Label_MyData.AutoSize = True
        Me.Label_MyData.Location = New System.Drawing.Point(457, 27)
        Me.Label_MyData.Name = "Label_MyData"
        Me.Label_MyData.Size = New System.Drawing.Size(94, 13)
        Me.Label_MyData.TabIndex = 17
        Me.Label_MyData.Text = "MyData from ADIF"
        '
        'Button_QTC_Save
        '
        Me.Button_QTC_Save.Location = New System.Drawing.Point(504, 295)
        Me.Button_QTC_Save.Name = "Button_QTC_Save"
        Me.Button_QTC_Save.Size = New System.Drawing.Size(109, 23)
        Me.Button_QTC_Save.TabIndex = 16
        Me.Button_QTC_Save.Text = "Save TX QTC"
        Me.ToolTip_1.SetToolTip(Me.Button_QTC_Save, "Write QTC log log file and clear input.")
        Me.Button_QTC_Save.UseVisualStyleBackColor = True
        '
        'TextBox_QTC
        '
        Me.TextBox_QTC.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.TextBox_QTC.Location = New System.Drawing.Point(460, 79)
        Me.TextBox_QTC.Multiline = True
        Me.TextBox_QTC.Name = "TextBox_QTC"
        Me.TextBox_QTC.Size = New System.Drawing.Size(211, 210)
        Me.TextBox_QTC.TabIndex = 15
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTC, "Copy and paste the QTC to your HELL software.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(215, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "QTCs already exchanged"
        '
        'RichTextBox_QTCs
        '
        Me.RichTextBox_QTCs.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox_QTCs.Location = New System.Drawing.Point(219, 51)
        Me.RichTextBox_QTCs.Name = "RichTextBox_QTCs"
        Me.RichTextBox_QTCs.Size = New System.Drawing.Size(224, 267)
        Me.RichTextBox_QTCs.TabIndex = 13
        Me.RichTextBox_QTCs.Text = ""
        Me.ToolTip_1.SetToolTip(Me.RichTextBox_QTCs, "List of QTCs send/received.")
        '
        'TextBox_QTCSendTo
        '
        Me.TextBox_QTCSendTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox_QTCSendTo.Location = New System.Drawing.Point(571, 51)
        Me.TextBox_QTCSendTo.Name = "TextBox_QTCSendTo"
        Me.TextBox_QTCSendTo.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_QTCSendTo.TabIndex = 12
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTCSendTo, "Autofill last call from ADIF log")
        '
        'Button_new_QTC
        '
        Me.Button_new_QTC.Location = New System.Drawing.Point(460, 50)
        Me.Button_new_QTC.Name = "Button_new_QTC"
        Me.Button_new_QTC.Size = New System.Drawing.Size(75, 23)
        Me.Button_new_QTC.TabIndex = 11
        Me.Button_new_QTC.Text = "New QTC"
        Me.Button_new_QTC.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Tag = "QTC ready: "
        Me.Label1.Text = "QTC ready: "
        '
        'RichTextBox_QSOs
        '
        Me.RichTextBox_QSOs.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox_QSOs.Location = New System.Drawing.Point(12, 51)
        Me.RichTextBox_QSOs.Name = "RichTextBox_QSOs"
        Me.RichTextBox_QSOs.Size = New System.Drawing.Size(201, 267)
        Me.RichTextBox_QSOs.TabIndex = 9
        Me.RichTextBox_QSOs.Text = ""
        Me.ToolTip_1.SetToolTip(Me.RichTextBox_QSOs, "List of QSOs that can be send as QTC. Autoupdate from selected ADIF log.")
        '
        'TextBox_QTC_Band
        '
        Me.TextBox_QTC_Band.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox_QTC_Band.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_QTC_Band.Location = New System.Drawing.Point(63, 420)
        Me.TextBox_QTC_Band.Name = "TextBox_QTC_Band"
        Me.TextBox_QTC_Band.Size = New System.Drawing.Size(44, 22)
        Me.TextBox_QTC_Band.TabIndex = 97
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTC_Band, "e.g. 40M or 80M. Autoread last used band from ADIF log.")
        '
        'TextBox_QTCSendBy
        '
        Me.TextBox_QTCSendBy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox_QTCSendBy.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_QTCSendBy.Location = New System.Drawing.Point(63, 392)
        Me.TextBox_QTCSendBy.Name = "TextBox_QTCSendBy"
        Me.TextBox_QTCSendBy.Size = New System.Drawing.Size(112, 22)
        Me.TextBox_QTCSendBy.TabIndex = 96
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTCSendBy, "QTC received from this callsign")
        '
        'TextBox_QTC_Total
        '
        Me.TextBox_QTC_Total.Location = New System.Drawing.Point(110, 366)
        Me.TextBox_QTC_Total.Name = "TextBox_QTC_Total"
        Me.TextBox_QTC_Total.Size = New System.Drawing.Size(23, 20)
        Me.TextBox_QTC_Total.TabIndex = 95
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTC_Total, "Number of QTC in this serie")
        '
        'TextBox_QTC_Counter
        '
        Me.TextBox_QTC_Counter.Location = New System.Drawing.Point(63, 366)
        Me.TextBox_QTC_Counter.Name = "TextBox_QTC_Counter"
        Me.TextBox_QTC_Counter.Size = New System.Drawing.Size(23, 20)
        Me.TextBox_QTC_Counter.TabIndex = 94
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTC_Counter, "QTC series number")
        '
        'Button_QTC_RCV_Save
        '
        Me.Button_QTC_RCV_Save.Location = New System.Drawing.Point(21, 476)
        Me.Button_QTC_RCV_Save.Name = "Button_QTC_RCV_Save"
        Me.Button_QTC_RCV_Save.Size = New System.Drawing.Size(154, 31)
        Me.Button_QTC_RCV_Save.TabIndex = 18
        Me.Button_QTC_RCV_Save.Text = "Save RX QTC"
        Me.ToolTip_1.SetToolTip(Me.Button_QTC_RCV_Save, "Write QTC log log file and clear input.")
        Me.Button_QTC_RCV_Save.UseVisualStyleBackColor = True
        '
        'TextBox_QTC_Mode
        '
        Me.TextBox_QTC_Mode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox_QTC_Mode.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_QTC_Mode.Location = New System.Drawing.Point(63, 448)
        Me.TextBox_QTC_Mode.Name = "TextBox_QTC_Mode"
        Me.TextBox_QTC_Mode.Size = New System.Drawing.Size(44, 22)
        Me.TextBox_QTC_Mode.TabIndex = 98
        Me.ToolTip_1.SetToolTip(Me.TextBox_QTC_Mode, "e.g. HELL. Autoread last used mode from ADIF log.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 369)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "/"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 366)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "QTC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 392)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Call"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 420)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Band"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 448)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "Mode"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(740, 24)
        Me.MenuStrip1.TabIndex = 104
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenADIFLogToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'OpenADIFLogToolStripMenuItem
        '
        Me.OpenADIFLogToolStripMenuItem.Name = "OpenADIFLogToolStripMenuItem"
        Me.OpenADIFLogToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.OpenADIFLogToolStripMenuItem.Text = "Open ADIF log"
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "ADIF"
        Me.OpenFileDialog1.Title = "Please select the ADIF Log File"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 532)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_QTC_Mode)
        Me.Controls.Add(Me.Button_QTC_RCV_Save)
        Me.Controls.Add(Me.TextBox_QTC_Band)
        Me.Controls.Add(Me.TextBox_QTCSendBy)
        Me.Controls.Add(Me.TextBox_QTC_Total)
        Me.Controls.Add(Me.TextBox_QTC_Counter)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "HellQTCFromADI (N0CALL)"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label_MyData As Label
    Friend WithEvents Button_QTC_Save As Button
    Friend WithEvents TextBox_QTC As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents RichTextBox_QTCs As RichTextBox
    Friend WithEvents TextBox_QTCSendTo As TextBox
    Friend WithEvents Button_new_QTC As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents RichTextBox_QSOs As RichTextBox
    Friend WithEvents TextBox_QTC_Band As TextBox
    Friend WithEvents TextBox_QTCSendBy As TextBox
    Friend WithEvents TextBox_QTC_Total As TextBox
    Friend WithEvents TextBox_QTC_Counter As TextBox
    Friend WithEvents Button_QTC_RCV_Save As Button
    Friend WithEvents TextBox_QTC_Mode As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents OpenADIFLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolTip_1 As ToolTip
End Class
