<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Downloading
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Downloading))
        TableLayoutPanel1 = New TableLayoutPanel()
        Cancel_BTN = New Button()
        Whispertxt_Lbl = New Label()
        ffmpegtxt_Lbl = New Label()
        Modeltxt_Lbl = New Label()
        WhisperState_Lbl = New Label()
        ffmpegState_Lbl = New Label()
        ModelState_Lbl = New Label()
        Restart_BTN = New Button()
        Download_BTN = New Button()
        Whisper_PB = New ProgressBar()
        ffmpeg_PB = New ProgressBar()
        Model_PB = New ProgressBar()
        TableLayoutPanel2 = New TableLayoutPanel()
        Text_TB = New RichTextBox()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(Cancel_BTN, 2, 3)
        TableLayoutPanel1.Controls.Add(Whispertxt_Lbl, 0, 0)
        TableLayoutPanel1.Controls.Add(ffmpegtxt_Lbl, 0, 1)
        TableLayoutPanel1.Controls.Add(Modeltxt_Lbl, 0, 2)
        TableLayoutPanel1.Controls.Add(WhisperState_Lbl, 1, 0)
        TableLayoutPanel1.Controls.Add(ffmpegState_Lbl, 1, 1)
        TableLayoutPanel1.Controls.Add(ModelState_Lbl, 1, 2)
        TableLayoutPanel1.Controls.Add(Restart_BTN, 0, 3)
        TableLayoutPanel1.Controls.Add(Download_BTN, 1, 3)
        TableLayoutPanel1.Controls.Add(Whisper_PB, 2, 0)
        TableLayoutPanel1.Controls.Add(ffmpeg_PB, 2, 1)
        TableLayoutPanel1.Controls.Add(Model_PB, 2, 2)
        TableLayoutPanel1.Location = New Point(3, 160)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.Size = New Size(372, 160)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' Cancel_BTN
        ' 
        Cancel_BTN.AutoSize = True
        Cancel_BTN.Dock = DockStyle.Fill
        Cancel_BTN.Location = New Point(244, 123)
        Cancel_BTN.Name = "Cancel_BTN"
        Cancel_BTN.Size = New Size(125, 34)
        Cancel_BTN.TabIndex = 4
        Cancel_BTN.Text = "Cancel"
        Cancel_BTN.UseVisualStyleBackColor = True
        ' 
        ' Whispertxt_Lbl
        ' 
        Whispertxt_Lbl.AutoSize = True
        Whispertxt_Lbl.Dock = DockStyle.Right
        Whispertxt_Lbl.Location = New Point(25, 0)
        Whispertxt_Lbl.Name = "Whispertxt_Lbl"
        Whispertxt_Lbl.Size = New Size(104, 40)
        Whispertxt_Lbl.TabIndex = 5
        Whispertxt_Lbl.Text = "Whisper State:"
        Whispertxt_Lbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ffmpegtxt_Lbl
        ' 
        ffmpegtxt_Lbl.AutoSize = True
        ffmpegtxt_Lbl.Dock = DockStyle.Right
        ffmpegtxt_Lbl.Location = New Point(30, 40)
        ffmpegtxt_Lbl.Name = "ffmpegtxt_Lbl"
        ffmpegtxt_Lbl.Size = New Size(99, 40)
        ffmpegtxt_Lbl.TabIndex = 6
        ffmpegtxt_Lbl.Text = "ffmpeg State:"
        ffmpegtxt_Lbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Modeltxt_Lbl
        ' 
        Modeltxt_Lbl.AutoSize = True
        Modeltxt_Lbl.Dock = DockStyle.Right
        Modeltxt_Lbl.Location = New Point(36, 80)
        Modeltxt_Lbl.Name = "Modeltxt_Lbl"
        Modeltxt_Lbl.Size = New Size(93, 40)
        Modeltxt_Lbl.TabIndex = 7
        Modeltxt_Lbl.Text = "Model State:"
        Modeltxt_Lbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' WhisperState_Lbl
        ' 
        WhisperState_Lbl.AutoSize = True
        WhisperState_Lbl.Dock = DockStyle.Fill
        WhisperState_Lbl.Location = New Point(135, 0)
        WhisperState_Lbl.Name = "WhisperState_Lbl"
        WhisperState_Lbl.Size = New Size(103, 40)
        WhisperState_Lbl.TabIndex = 8
        WhisperState_Lbl.Text = "-"
        WhisperState_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ffmpegState_Lbl
        ' 
        ffmpegState_Lbl.AutoSize = True
        ffmpegState_Lbl.Dock = DockStyle.Fill
        ffmpegState_Lbl.Location = New Point(135, 40)
        ffmpegState_Lbl.Name = "ffmpegState_Lbl"
        ffmpegState_Lbl.Size = New Size(103, 40)
        ffmpegState_Lbl.TabIndex = 9
        ffmpegState_Lbl.Text = "-"
        ffmpegState_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ModelState_Lbl
        ' 
        ModelState_Lbl.AutoSize = True
        ModelState_Lbl.Dock = DockStyle.Fill
        ModelState_Lbl.Location = New Point(135, 80)
        ModelState_Lbl.Name = "ModelState_Lbl"
        ModelState_Lbl.Size = New Size(103, 40)
        ModelState_Lbl.TabIndex = 10
        ModelState_Lbl.Text = "-"
        ModelState_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Restart_BTN
        ' 
        Restart_BTN.AutoSize = True
        Restart_BTN.Dock = DockStyle.Left
        Restart_BTN.Location = New Point(3, 123)
        Restart_BTN.Name = "Restart_BTN"
        Restart_BTN.Size = New Size(126, 34)
        Restart_BTN.TabIndex = 3
        Restart_BTN.Text = "Restart Program"
        Restart_BTN.UseVisualStyleBackColor = True
        ' 
        ' Download_BTN
        ' 
        Download_BTN.Dock = DockStyle.Fill
        Download_BTN.Location = New Point(135, 123)
        Download_BTN.Name = "Download_BTN"
        Download_BTN.Size = New Size(103, 34)
        Download_BTN.TabIndex = 2
        Download_BTN.Text = "Download"
        Download_BTN.UseVisualStyleBackColor = True
        ' 
        ' Whisper_PB
        ' 
        Whisper_PB.Location = New Point(244, 3)
        Whisper_PB.Name = "Whisper_PB"
        Whisper_PB.Size = New Size(125, 29)
        Whisper_PB.TabIndex = 11
        ' 
        ' ffmpeg_PB
        ' 
        ffmpeg_PB.Location = New Point(244, 43)
        ffmpeg_PB.Name = "ffmpeg_PB"
        ffmpeg_PB.Size = New Size(125, 29)
        ffmpeg_PB.TabIndex = 12
        ' 
        ' Model_PB
        ' 
        Model_PB.Location = New Point(244, 83)
        Model_PB.Name = "Model_PB"
        Model_PB.Size = New Size(125, 29)
        Model_PB.TabIndex = 13
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(TableLayoutPanel1, 0, 1)
        TableLayoutPanel2.Controls.Add(Text_TB, 0, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(377, 323)
        TableLayoutPanel2.TabIndex = 1
        ' 
        ' Text_TB
        ' 
        Text_TB.AutoWordSelection = True
        Text_TB.BorderStyle = BorderStyle.None
        Text_TB.Dock = DockStyle.Fill
        Text_TB.Location = New Point(3, 3)
        Text_TB.Name = "Text_TB"
        Text_TB.ReadOnly = True
        Text_TB.Size = New Size(372, 151)
        Text_TB.TabIndex = 1
        Text_TB.Text = resources.GetString("Text_TB.Text")
        ' 
        ' Downloading
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        ClientSize = New Size(377, 323)
        Controls.Add(TableLayoutPanel2)
        Name = "Downloading"
        Text = "Downloading"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents WhisperDownload_BTN As Button
    Friend WithEvents ffmpegDownload_BTN As Button
    Friend WithEvents Download_BTN As Button
    Friend WithEvents Restart_BTN As Button
    Friend WithEvents Cancel_BTN As Button
    Friend WithEvents Whispertxt_Lbl As Label
    Friend WithEvents ffmpegtxt_Lbl As Label
    Friend WithEvents Modeltxt_Lbl As Label
    Friend WithEvents WhisperState_Lbl As Label
    Friend WithEvents ffmpegState_Lbl As Label
    Friend WithEvents ModelState_Lbl As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Text_TB As RichTextBox
    Friend WithEvents Whisper_PB As ProgressBar
    Friend WithEvents ffmpeg_PB As ProgressBar
    Friend WithEvents Model_PB As ProgressBar
End Class
