Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Browse_Input_BTN = New Button()
        InputTB = New TextBox()
        Model_Input_TB = New TextBox()
        Browse_Model_BTN = New Button()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        TableLayoutPanel1 = New TableLayoutPanel()
        TableLayoutPanel5 = New TableLayoutPanel()
        InputFile_Lbl = New Label()
        OutputFolder_Lbl = New Label()
        OutputFolder_TB = New TextBox()
        BrowseOutput_BTN = New Button()
        SameInput = New CheckBox()
        DataGridView1 = New DataGridView()
        FileName = New DataGridViewTextBoxColumn()
        FilePath = New DataGridViewTextBoxColumn()
        Model = New DataGridViewComboBoxColumn()
        Timing = New DataGridViewTextBoxColumn()
        BrowseBTN = New DataGridViewButtonColumn()
        CloneBTN = New DataGridViewButtonColumn()
        RemoveBTN = New DataGridViewButtonColumn()
        TableLayoutPanel6 = New TableLayoutPanel()
        StartBTN = New Button()
        CancelBTN = New Button()
        ProgressBar1 = New ProgressBar()
        StatusLbl = New Label()
        TabPage2 = New TabPage()
        TableLayoutPanel2 = New TableLayoutPanel()
        TableLayoutPanel9 = New TableLayoutPanel()
        Preferred_model_Lbl = New Label()
        Preferred_model_Combo = New ComboBox()
        DownloadGGML_BTN = New Button()
        OpenModelsFolder_BTN = New Button()
        DownloadMediumModel_BTN = New Button()
        TableLayoutPanel3 = New TableLayoutPanel()
        TableLayoutPanel4 = New TableLayoutPanel()
        ModelName_Lbl = New Label()
        ModelPath_Lbl = New Label()
        ModelSource_Lbl = New Label()
        TabPage3 = New TabPage()
        RichTextBox1 = New RichTextBox()
        TabPage4 = New TabPage()
        TableLayoutPanel7 = New TableLayoutPanel()
        TableLayoutPanel10 = New TableLayoutPanel()
        TableLayoutPanel12 = New TableLayoutPanel()
        UserDefCommand_TB = New TextBox()
        TableLayoutPanel13 = New TableLayoutPanel()
        Lang_Lbl = New Label()
        LangWhisper_Combo = New ComboBox()
        User_Command_Lbl = New Label()
        oj_CB = New CheckBox()
        ocsv_CB = New CheckBox()
        otxt_CB = New CheckBox()
        olrc_CB = New CheckBox()
        ovtt_CB = New CheckBox()
        osrt_CB = New CheckBox()
        TableLayoutPanel11 = New TableLayoutPanel()
        WhisperHelp_Lbl = New Label()
        RichTextBox2 = New RichTextBox()
        TableLayoutPanel8 = New TableLayoutPanel()
        ExampleCommand_Lbl = New Label()
        ExampleCommand_TB = New TextBox()
        TabPage5 = New TabPage()
        TableLayoutPanel14 = New TableLayoutPanel()
        TableLayoutPanel15 = New TableLayoutPanel()
        UI_Lang_Lbl = New Label()
        UI_Lang_Combo = New ComboBox()
        GroupBox1 = New GroupBox()
        TableLayoutPanel17 = New TableLayoutPanel()
        TableLayoutPanel16 = New TableLayoutPanel()
        OpenWhisperFolder_BTN = New Button()
        DownloadAndInstallAuto_BTN = New Button()
        OpenWhisperGitHub_BTN = New Button()
        TableLayoutPanel18 = New TableLayoutPanel()
        Whisper_Name_Lbl = New LinkLabel()
        VideoCard_Lbl = New Label()
        Whisper_Recomended_Lbl = New Label()
        GraphicCardName_Lbl = New Label()
        TableLayoutPanel19 = New TableLayoutPanel()
        WhisperInstances_Lbl = New Label()
        WhisperInstances_Combo = New ComboBox()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel6.SuspendLayout()
        TabPage2.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        TableLayoutPanel9.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        TabPage3.SuspendLayout()
        TabPage4.SuspendLayout()
        TableLayoutPanel7.SuspendLayout()
        TableLayoutPanel10.SuspendLayout()
        TableLayoutPanel12.SuspendLayout()
        TableLayoutPanel13.SuspendLayout()
        TableLayoutPanel11.SuspendLayout()
        TableLayoutPanel8.SuspendLayout()
        TabPage5.SuspendLayout()
        TableLayoutPanel14.SuspendLayout()
        TableLayoutPanel15.SuspendLayout()
        GroupBox1.SuspendLayout()
        TableLayoutPanel17.SuspendLayout()
        TableLayoutPanel16.SuspendLayout()
        TableLayoutPanel18.SuspendLayout()
        TableLayoutPanel19.SuspendLayout()
        SuspendLayout()
        ' 
        ' Browse_Input_BTN
        ' 
        Browse_Input_BTN.Dock = DockStyle.Fill
        Browse_Input_BTN.Location = New Point(1091, 3)
        Browse_Input_BTN.Name = "Browse_Input_BTN"
        Browse_Input_BTN.Size = New Size(114, 31)
        Browse_Input_BTN.TabIndex = 0
        Browse_Input_BTN.Text = "Browse"
        Browse_Input_BTN.UseVisualStyleBackColor = True
        ' 
        ' InputTB
        ' 
        InputTB.Dock = DockStyle.Fill
        InputTB.Location = New Point(111, 3)
        InputTB.Name = "InputTB"
        InputTB.Size = New Size(974, 27)
        InputTB.TabIndex = 1
        ' 
        ' Model_Input_TB
        ' 
        Model_Input_TB.Dock = DockStyle.Fill
        Model_Input_TB.Location = New Point(3, 3)
        Model_Input_TB.Name = "Model_Input_TB"
        Model_Input_TB.Size = New Size(1082, 27)
        Model_Input_TB.TabIndex = 3
        ' 
        ' Browse_Model_BTN
        ' 
        Browse_Model_BTN.Dock = DockStyle.Fill
        Browse_Model_BTN.Location = New Point(1091, 3)
        Browse_Model_BTN.Name = "Browse_Model_BTN"
        Browse_Model_BTN.Size = New Size(114, 28)
        Browse_Model_BTN.TabIndex = 2
        Browse_Model_BTN.Text = "Browse"
        Browse_Model_BTN.UseVisualStyleBackColor = True
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Controls.Add(TabPage3)
        TabControl1.Controls.Add(TabPage4)
        TabControl1.Controls.Add(TabPage5)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Location = New Point(0, 0)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1348, 581)
        TabControl1.TabIndex = 3
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(TableLayoutPanel1)
        TabPage1.Location = New Point(4, 29)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(3)
        TabPage1.Size = New Size(1340, 548)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Transcriber"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(TableLayoutPanel5, 0, 0)
        TableLayoutPanel1.Controls.Add(DataGridView1, 0, 1)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel6, 0, 2)
        TableLayoutPanel1.Controls.Add(ProgressBar1, 0, 3)
        TableLayoutPanel1.Controls.Add(StatusLbl, 0, 4)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(3, 3)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 5
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 80F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel1.Size = New Size(1334, 542)
        TableLayoutPanel1.TabIndex = 3
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.ColumnCount = 4
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 108F))
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel5.Controls.Add(InputTB, 1, 0)
        TableLayoutPanel5.Controls.Add(Browse_Input_BTN, 2, 0)
        TableLayoutPanel5.Controls.Add(InputFile_Lbl, 0, 0)
        TableLayoutPanel5.Controls.Add(OutputFolder_Lbl, 0, 1)
        TableLayoutPanel5.Controls.Add(OutputFolder_TB, 1, 1)
        TableLayoutPanel5.Controls.Add(BrowseOutput_BTN, 2, 1)
        TableLayoutPanel5.Controls.Add(SameInput, 3, 1)
        TableLayoutPanel5.Dock = DockStyle.Fill
        TableLayoutPanel5.Location = New Point(3, 3)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel5.Size = New Size(1328, 74)
        TableLayoutPanel5.TabIndex = 0
        ' 
        ' InputFile_Lbl
        ' 
        InputFile_Lbl.AutoSize = True
        InputFile_Lbl.Dock = DockStyle.Fill
        InputFile_Lbl.Location = New Point(3, 0)
        InputFile_Lbl.Name = "InputFile_Lbl"
        InputFile_Lbl.Size = New Size(102, 37)
        InputFile_Lbl.TabIndex = 3
        InputFile_Lbl.Text = "Input File:"
        ' 
        ' OutputFolder_Lbl
        ' 
        OutputFolder_Lbl.AutoSize = True
        OutputFolder_Lbl.Location = New Point(3, 37)
        OutputFolder_Lbl.Name = "OutputFolder_Lbl"
        OutputFolder_Lbl.Size = New Size(59, 37)
        OutputFolder_Lbl.TabIndex = 4
        OutputFolder_Lbl.Text = "Output Folder:"
        ' 
        ' OutputFolder_TB
        ' 
        OutputFolder_TB.Dock = DockStyle.Fill
        OutputFolder_TB.Location = New Point(111, 40)
        OutputFolder_TB.Name = "OutputFolder_TB"
        OutputFolder_TB.Size = New Size(974, 27)
        OutputFolder_TB.TabIndex = 5
        ' 
        ' BrowseOutput_BTN
        ' 
        BrowseOutput_BTN.Dock = DockStyle.Fill
        BrowseOutput_BTN.Location = New Point(1091, 40)
        BrowseOutput_BTN.Name = "BrowseOutput_BTN"
        BrowseOutput_BTN.Size = New Size(114, 31)
        BrowseOutput_BTN.TabIndex = 6
        BrowseOutput_BTN.Text = "Browse"
        BrowseOutput_BTN.UseVisualStyleBackColor = True
        ' 
        ' SameInput
        ' 
        SameInput.AutoSize = True
        SameInput.Dock = DockStyle.Fill
        SameInput.Location = New Point(1211, 40)
        SameInput.Name = "SameInput"
        SameInput.Size = New Size(114, 31)
        SameInput.TabIndex = 7
        SameInput.Text = "Same Input"
        SameInput.UseVisualStyleBackColor = True
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle11.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {FileName, FilePath, Model, Timing, BrowseBTN, CloneBTN, RemoveBTN})
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.Location = New Point(3, 83)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersWidth = 51
        DataGridView1.Size = New Size(1328, 356)
        DataGridView1.TabIndex = 1
        ' 
        ' FileName
        ' 
        FileName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        FileName.HeaderText = "File Name"
        FileName.MinimumWidth = 6
        FileName.Name = "FileName"
        FileName.ReadOnly = True
        FileName.Width = 105
        ' 
        ' FilePath
        ' 
        FilePath.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        FilePath.HeaderText = "File Path"
        FilePath.MinimumWidth = 6
        FilePath.Name = "FilePath"
        FilePath.ReadOnly = True
        ' 
        ' Model
        ' 
        Model.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Model.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        Model.HeaderText = "Model"
        Model.MinimumWidth = 6
        Model.Name = "Model"
        Model.Width = 58
        ' 
        ' Timing
        ' 
        Timing.HeaderText = "Video duration"
        Timing.MinimumWidth = 6
        Timing.Name = "Timing"
        Timing.ReadOnly = True
        Timing.Width = 125
        ' 
        ' BrowseBTN
        ' 
        BrowseBTN.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        BrowseBTN.HeaderText = ""
        BrowseBTN.MinimumWidth = 6
        BrowseBTN.Name = "BrowseBTN"
        BrowseBTN.Text = "Browse"
        BrowseBTN.Width = 6
        ' 
        ' CloneBTN
        ' 
        CloneBTN.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        CloneBTN.HeaderText = ""
        CloneBTN.MinimumWidth = 6
        CloneBTN.Name = "CloneBTN"
        CloneBTN.Text = "Clone"
        CloneBTN.Width = 6
        ' 
        ' RemoveBTN
        ' 
        RemoveBTN.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        RemoveBTN.HeaderText = ""
        RemoveBTN.MinimumWidth = 6
        RemoveBTN.Name = "RemoveBTN"
        RemoveBTN.Text = "Remove"
        RemoveBTN.Width = 6
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.ColumnCount = 2
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel6.Controls.Add(StartBTN, 1, 0)
        TableLayoutPanel6.Controls.Add(CancelBTN, 0, 0)
        TableLayoutPanel6.Dock = DockStyle.Fill
        TableLayoutPanel6.Location = New Point(3, 445)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 1
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel6.Size = New Size(1328, 34)
        TableLayoutPanel6.TabIndex = 2
        ' 
        ' StartBTN
        ' 
        StartBTN.AutoSize = True
        StartBTN.Dock = DockStyle.Right
        StartBTN.Location = New Point(1231, 3)
        StartBTN.Name = "StartBTN"
        StartBTN.Size = New Size(94, 28)
        StartBTN.TabIndex = 0
        StartBTN.Text = "Start"
        StartBTN.UseVisualStyleBackColor = True
        ' 
        ' CancelBTN
        ' 
        CancelBTN.AutoSize = True
        CancelBTN.Dock = DockStyle.Left
        CancelBTN.Location = New Point(3, 3)
        CancelBTN.Name = "CancelBTN"
        CancelBTN.Size = New Size(94, 28)
        CancelBTN.TabIndex = 1
        CancelBTN.Text = "Cancel"
        CancelBTN.UseVisualStyleBackColor = True
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.Dock = DockStyle.Fill
        ProgressBar1.Location = New Point(3, 485)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New Size(1328, 14)
        ProgressBar1.TabIndex = 3
        ' 
        ' StatusLbl
        ' 
        StatusLbl.AutoSize = True
        StatusLbl.Dock = DockStyle.Fill
        StatusLbl.Location = New Point(3, 502)
        StatusLbl.Name = "StatusLbl"
        StatusLbl.Size = New Size(1328, 40)
        StatusLbl.TabIndex = 4
        StatusLbl.Text = "-"
        StatusLbl.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(TableLayoutPanel2)
        TabPage2.Location = New Point(4, 29)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(3)
        TabPage2.Size = New Size(1340, 548)
        TabPage2.TabIndex = 1
        TabPage2.Text = ModelFolder
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 1
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Controls.Add(TableLayoutPanel9, 0, 2)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel3, 0, 0)
        TableLayoutPanel2.Controls.Add(TableLayoutPanel4, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(3, 3)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel2.Size = New Size(1334, 542)
        TableLayoutPanel2.TabIndex = 5
        ' 
        ' TableLayoutPanel9
        ' 
        TableLayoutPanel9.ColumnCount = 5
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        TableLayoutPanel9.Controls.Add(Preferred_model_Lbl, 0, 0)
        TableLayoutPanel9.Controls.Add(Preferred_model_Combo, 1, 0)
        TableLayoutPanel9.Controls.Add(DownloadGGML_BTN, 2, 0)
        TableLayoutPanel9.Controls.Add(OpenModelsFolder_BTN, 3, 0)
        TableLayoutPanel9.Controls.Add(DownloadMediumModel_BTN, 4, 0)
        TableLayoutPanel9.Dock = DockStyle.Fill
        TableLayoutPanel9.Location = New Point(3, 505)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 1
        TableLayoutPanel9.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel9.Size = New Size(1328, 34)
        TableLayoutPanel9.TabIndex = 6
        ' 
        ' Preferred_model_Lbl
        ' 
        Preferred_model_Lbl.AutoSize = True
        Preferred_model_Lbl.Dock = DockStyle.Fill
        Preferred_model_Lbl.Location = New Point(3, 0)
        Preferred_model_Lbl.Name = "Preferred_model_Lbl"
        Preferred_model_Lbl.Size = New Size(120, 34)
        Preferred_model_Lbl.TabIndex = 0
        Preferred_model_Lbl.Text = "Preferred model:"
        Preferred_model_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Preferred_model_Combo
        ' 
        Preferred_model_Combo.Dock = DockStyle.Left
        Preferred_model_Combo.DropDownStyle = ComboBoxStyle.DropDownList
        Preferred_model_Combo.FormattingEnabled = True
        Preferred_model_Combo.Location = New Point(129, 3)
        Preferred_model_Combo.Name = "Preferred_model_Combo"
        Preferred_model_Combo.Size = New Size(243, 28)
        Preferred_model_Combo.TabIndex = 1
        ' 
        ' DownloadGGML_BTN
        ' 
        DownloadGGML_BTN.AutoSize = True
        DownloadGGML_BTN.Location = New Point(378, 3)
        DownloadGGML_BTN.Name = "DownloadGGML_BTN"
        DownloadGGML_BTN.Size = New Size(185, 28)
        DownloadGGML_BTN.TabIndex = 2
        DownloadGGML_BTN.Text = "Link for GGML Models"
        DownloadGGML_BTN.UseVisualStyleBackColor = True
        ' 
        ' OpenModelsFolder_BTN
        ' 
        OpenModelsFolder_BTN.AutoSize = True
        OpenModelsFolder_BTN.Location = New Point(569, 3)
        OpenModelsFolder_BTN.Name = "OpenModelsFolder_BTN"
        OpenModelsFolder_BTN.Size = New Size(154, 28)
        OpenModelsFolder_BTN.TabIndex = 3
        OpenModelsFolder_BTN.Text = "Open Models Folder"
        OpenModelsFolder_BTN.UseVisualStyleBackColor = True
        ' 
        ' DownloadMediumModel_BTN
        ' 
        DownloadMediumModel_BTN.AutoSize = True
        DownloadMediumModel_BTN.Location = New Point(729, 3)
        DownloadMediumModel_BTN.Name = "DownloadMediumModel_BTN"
        DownloadMediumModel_BTN.Size = New Size(194, 28)
        DownloadMediumModel_BTN.TabIndex = 4
        DownloadMediumModel_BTN.Text = "Download Medium Model"
        DownloadMediumModel_BTN.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.ColumnCount = 3
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel3.Controls.Add(Browse_Model_BTN, 1, 0)
        TableLayoutPanel3.Controls.Add(Model_Input_TB, 0, 0)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(3, 3)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.Size = New Size(1328, 34)
        TableLayoutPanel3.TabIndex = 0
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.AutoSize = True
        TableLayoutPanel4.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
        TableLayoutPanel4.ColumnCount = 5
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 200F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120F))
        TableLayoutPanel4.Controls.Add(ModelName_Lbl, 0, 0)
        TableLayoutPanel4.Controls.Add(ModelPath_Lbl, 1, 0)
        TableLayoutPanel4.Controls.Add(ModelSource_Lbl, 2, 0)
        TableLayoutPanel4.Dock = DockStyle.Top
        TableLayoutPanel4.Location = New Point(3, 43)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 1
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel4.Size = New Size(1328, 42)
        TableLayoutPanel4.TabIndex = 1
        ' 
        ' ModelName_Lbl
        ' 
        ModelName_Lbl.AutoSize = True
        ModelName_Lbl.Dock = DockStyle.Fill
        ModelName_Lbl.Location = New Point(4, 1)
        ModelName_Lbl.Name = "ModelName_Lbl"
        ModelName_Lbl.Size = New Size(194, 40)
        ModelName_Lbl.TabIndex = 0
        ModelName_Lbl.Text = "Model Name"
        ModelName_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ModelPath_Lbl
        ' 
        ModelPath_Lbl.AutoSize = True
        ModelPath_Lbl.Dock = DockStyle.Fill
        ModelPath_Lbl.Location = New Point(205, 1)
        ModelPath_Lbl.Name = "ModelPath_Lbl"
        ModelPath_Lbl.Size = New Size(756, 40)
        ModelPath_Lbl.TabIndex = 1
        ModelPath_Lbl.Text = "Model Path"
        ModelPath_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ModelSource_Lbl
        ' 
        ModelSource_Lbl.AutoSize = True
        ModelSource_Lbl.Dock = DockStyle.Fill
        ModelSource_Lbl.Location = New Point(968, 1)
        ModelSource_Lbl.Name = "ModelSource_Lbl"
        ModelSource_Lbl.Size = New Size(114, 40)
        ModelSource_Lbl.TabIndex = 2
        ModelSource_Lbl.Text = "Source"
        ModelSource_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' TabPage3
        ' 
        TabPage3.Controls.Add(RichTextBox1)
        TabPage3.Location = New Point(4, 29)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(1340, 548)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Console Output"
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' RichTextBox1
        ' 
        RichTextBox1.Dock = DockStyle.Fill
        RichTextBox1.Location = New Point(3, 3)
        RichTextBox1.Name = "RichTextBox1"
        RichTextBox1.Size = New Size(1334, 542)
        RichTextBox1.TabIndex = 0
        RichTextBox1.Text = ""
        ' 
        ' TabPage4
        ' 
        TabPage4.Controls.Add(TableLayoutPanel7)
        TabPage4.Location = New Point(4, 29)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(1340, 548)
        TabPage4.TabIndex = 3
        TabPage4.Text = "Whisper Settings"
        TabPage4.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel7
        ' 
        TableLayoutPanel7.ColumnCount = 1
        TableLayoutPanel7.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel7.Controls.Add(TableLayoutPanel10, 0, 0)
        TableLayoutPanel7.Controls.Add(TableLayoutPanel8, 0, 1)
        TableLayoutPanel7.Dock = DockStyle.Fill
        TableLayoutPanel7.Location = New Point(3, 3)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 2
        TableLayoutPanel7.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel7.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel7.Size = New Size(1334, 542)
        TableLayoutPanel7.TabIndex = 13
        ' 
        ' TableLayoutPanel10
        ' 
        TableLayoutPanel10.ColumnCount = 2
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.Controls.Add(TableLayoutPanel12, 0, 0)
        TableLayoutPanel10.Controls.Add(TableLayoutPanel11, 1, 0)
        TableLayoutPanel10.Dock = DockStyle.Fill
        TableLayoutPanel10.Location = New Point(3, 3)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 1
        TableLayoutPanel10.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel10.Size = New Size(1328, 496)
        TableLayoutPanel10.TabIndex = 16
        ' 
        ' TableLayoutPanel12
        ' 
        TableLayoutPanel12.ColumnCount = 1
        TableLayoutPanel12.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel12.Controls.Add(UserDefCommand_TB, 0, 8)
        TableLayoutPanel12.Controls.Add(TableLayoutPanel13, 0, 0)
        TableLayoutPanel12.Controls.Add(User_Command_Lbl, 0, 7)
        TableLayoutPanel12.Controls.Add(oj_CB, 0, 6)
        TableLayoutPanel12.Controls.Add(ocsv_CB, 0, 5)
        TableLayoutPanel12.Controls.Add(otxt_CB, 0, 1)
        TableLayoutPanel12.Controls.Add(olrc_CB, 0, 4)
        TableLayoutPanel12.Controls.Add(ovtt_CB, 0, 2)
        TableLayoutPanel12.Controls.Add(osrt_CB, 0, 3)
        TableLayoutPanel12.Dock = DockStyle.Fill
        TableLayoutPanel12.Location = New Point(3, 3)
        TableLayoutPanel12.Name = "TableLayoutPanel12"
        TableLayoutPanel12.RowCount = 10
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle())
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel12.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel12.Size = New Size(658, 490)
        TableLayoutPanel12.TabIndex = 16
        ' 
        ' UserDefCommand_TB
        ' 
        UserDefCommand_TB.Dock = DockStyle.Top
        UserDefCommand_TB.Location = New Point(3, 243)
        UserDefCommand_TB.Name = "UserDefCommand_TB"
        UserDefCommand_TB.Size = New Size(652, 27)
        UserDefCommand_TB.TabIndex = 15
        ' 
        ' TableLayoutPanel13
        ' 
        TableLayoutPanel13.ColumnCount = 2
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel13.Controls.Add(Lang_Lbl, 0, 0)
        TableLayoutPanel13.Controls.Add(LangWhisper_Combo, 1, 0)
        TableLayoutPanel13.Dock = DockStyle.Fill
        TableLayoutPanel13.Location = New Point(3, 3)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 1
        TableLayoutPanel13.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel13.Size = New Size(652, 34)
        TableLayoutPanel13.TabIndex = 14
        ' 
        ' Lang_Lbl
        ' 
        Lang_Lbl.AutoSize = True
        Lang_Lbl.Dock = DockStyle.Fill
        Lang_Lbl.Location = New Point(3, 0)
        Lang_Lbl.Name = "Lang_Lbl"
        Lang_Lbl.Size = New Size(77, 34)
        Lang_Lbl.TabIndex = 10
        Lang_Lbl.Text = "Language:"
        Lang_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LangWhisper_Combo
        ' 
        LangWhisper_Combo.Dock = DockStyle.Fill
        LangWhisper_Combo.DropDownStyle = ComboBoxStyle.DropDownList
        LangWhisper_Combo.FormattingEnabled = True
        LangWhisper_Combo.Location = New Point(86, 3)
        LangWhisper_Combo.Name = "LangWhisper_Combo"
        LangWhisper_Combo.Size = New Size(563, 28)
        LangWhisper_Combo.TabIndex = 1
        ' 
        ' User_Command_Lbl
        ' 
        User_Command_Lbl.AutoSize = True
        User_Command_Lbl.Location = New Point(3, 220)
        User_Command_Lbl.Name = "User_Command_Lbl"
        User_Command_Lbl.Size = New Size(171, 20)
        User_Command_Lbl.TabIndex = 11
        User_Command_Lbl.Text = "User Defined Command:"
        ' 
        ' oj_CB
        ' 
        oj_CB.AutoSize = True
        oj_CB.Location = New Point(3, 193)
        oj_CB.Name = "oj_CB"
        oj_CB.Size = New Size(129, 24)
        oj_CB.TabIndex = 7
        oj_CB.Text = "Save *.json File"
        oj_CB.UseVisualStyleBackColor = True
        ' 
        ' ocsv_CB
        ' 
        ocsv_CB.AutoSize = True
        ocsv_CB.Location = New Point(3, 163)
        ocsv_CB.Name = "ocsv_CB"
        ocsv_CB.Size = New Size(122, 24)
        ocsv_CB.TabIndex = 6
        ocsv_CB.Text = "Save *.scv File"
        ocsv_CB.UseVisualStyleBackColor = True
        ' 
        ' otxt_CB
        ' 
        otxt_CB.AutoSize = True
        otxt_CB.Location = New Point(3, 43)
        otxt_CB.Name = "otxt_CB"
        otxt_CB.Size = New Size(119, 24)
        otxt_CB.TabIndex = 2
        otxt_CB.Text = "Save *.txt File"
        otxt_CB.UseVisualStyleBackColor = True
        ' 
        ' olrc_CB
        ' 
        olrc_CB.AutoSize = True
        olrc_CB.Location = New Point(3, 133)
        olrc_CB.Name = "olrc_CB"
        olrc_CB.Size = New Size(118, 24)
        olrc_CB.TabIndex = 5
        olrc_CB.Text = "Save *.lrc File"
        olrc_CB.UseVisualStyleBackColor = True
        ' 
        ' ovtt_CB
        ' 
        ovtt_CB.AutoSize = True
        ovtt_CB.Location = New Point(3, 73)
        ovtt_CB.Name = "ovtt_CB"
        ovtt_CB.Size = New Size(119, 24)
        ovtt_CB.TabIndex = 3
        ovtt_CB.Text = "Save *.vtt File"
        ovtt_CB.UseVisualStyleBackColor = True
        ' 
        ' osrt_CB
        ' 
        osrt_CB.AutoSize = True
        osrt_CB.Location = New Point(3, 103)
        osrt_CB.Name = "osrt_CB"
        osrt_CB.Size = New Size(118, 24)
        osrt_CB.TabIndex = 4
        osrt_CB.Text = "Save *.srt File"
        osrt_CB.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel11
        ' 
        TableLayoutPanel11.ColumnCount = 1
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel11.Controls.Add(WhisperHelp_Lbl, 0, 0)
        TableLayoutPanel11.Controls.Add(RichTextBox2, 0, 1)
        TableLayoutPanel11.Dock = DockStyle.Fill
        TableLayoutPanel11.Location = New Point(667, 3)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 2
        TableLayoutPanel11.RowStyles.Add(New RowStyle())
        TableLayoutPanel11.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel11.Size = New Size(658, 490)
        TableLayoutPanel11.TabIndex = 17
        ' 
        ' WhisperHelp_Lbl
        ' 
        WhisperHelp_Lbl.AutoSize = True
        WhisperHelp_Lbl.Location = New Point(3, 0)
        WhisperHelp_Lbl.Name = "WhisperHelp_Lbl"
        WhisperHelp_Lbl.Size = New Size(120, 20)
        WhisperHelp_Lbl.TabIndex = 12
        WhisperHelp_Lbl.Text = "Whisper-cli help:"
        ' 
        ' RichTextBox2
        ' 
        RichTextBox2.Dock = DockStyle.Fill
        RichTextBox2.Location = New Point(3, 23)
        RichTextBox2.Name = "RichTextBox2"
        RichTextBox2.ReadOnly = True
        RichTextBox2.Size = New Size(652, 464)
        RichTextBox2.TabIndex = 8
        RichTextBox2.Text = ""
        ' 
        ' TableLayoutPanel8
        ' 
        TableLayoutPanel8.ColumnCount = 2
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel8.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel8.Controls.Add(ExampleCommand_Lbl, 0, 0)
        TableLayoutPanel8.Controls.Add(ExampleCommand_TB, 1, 0)
        TableLayoutPanel8.Dock = DockStyle.Fill
        TableLayoutPanel8.Location = New Point(3, 505)
        TableLayoutPanel8.Name = "TableLayoutPanel8"
        TableLayoutPanel8.RowCount = 1
        TableLayoutPanel8.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel8.Size = New Size(1328, 34)
        TableLayoutPanel8.TabIndex = 14
        ' 
        ' ExampleCommand_Lbl
        ' 
        ExampleCommand_Lbl.AutoSize = True
        ExampleCommand_Lbl.Dock = DockStyle.Fill
        ExampleCommand_Lbl.Location = New Point(3, 0)
        ExampleCommand_Lbl.Name = "ExampleCommand_Lbl"
        ExampleCommand_Lbl.Size = New Size(81, 34)
        ExampleCommand_Lbl.TabIndex = 14
        ExampleCommand_Lbl.Text = "Command:"
        ExampleCommand_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ExampleCommand_TB
        ' 
        ExampleCommand_TB.Dock = DockStyle.Fill
        ExampleCommand_TB.Location = New Point(90, 3)
        ExampleCommand_TB.Name = "ExampleCommand_TB"
        ExampleCommand_TB.ReadOnly = True
        ExampleCommand_TB.Size = New Size(1235, 27)
        ExampleCommand_TB.TabIndex = 0
        ' 
        ' TabPage5
        ' 
        TabPage5.Controls.Add(TableLayoutPanel14)
        TabPage5.Location = New Point(4, 29)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New Padding(3)
        TabPage5.Size = New Size(1340, 548)
        TabPage5.TabIndex = 4
        TabPage5.Text = "Program Settings"
        TabPage5.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel14
        ' 
        TableLayoutPanel14.ColumnCount = 1
        TableLayoutPanel14.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel14.Controls.Add(TableLayoutPanel15, 0, 0)
        TableLayoutPanel14.Controls.Add(GroupBox1, 0, 1)
        TableLayoutPanel14.Location = New Point(78, 68)
        TableLayoutPanel14.Name = "TableLayoutPanel14"
        TableLayoutPanel14.RowCount = 3
        TableLayoutPanel14.RowStyles.Add(New RowStyle())
        TableLayoutPanel14.RowStyles.Add(New RowStyle())
        TableLayoutPanel14.RowStyles.Add(New RowStyle(SizeType.Absolute, 90F))
        TableLayoutPanel14.Size = New Size(1006, 420)
        TableLayoutPanel14.TabIndex = 13
        ' 
        ' TableLayoutPanel15
        ' 
        TableLayoutPanel15.ColumnCount = 2
        TableLayoutPanel15.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel15.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel15.Controls.Add(UI_Lang_Lbl, 0, 0)
        TableLayoutPanel15.Controls.Add(UI_Lang_Combo, 1, 0)
        TableLayoutPanel15.Dock = DockStyle.Fill
        TableLayoutPanel15.Location = New Point(3, 3)
        TableLayoutPanel15.Name = "TableLayoutPanel15"
        TableLayoutPanel15.RowCount = 1
        TableLayoutPanel15.RowStyles.Add(New RowStyle())
        TableLayoutPanel15.Size = New Size(1000, 34)
        TableLayoutPanel15.TabIndex = 0
        ' 
        ' UI_Lang_Lbl
        ' 
        UI_Lang_Lbl.AutoSize = True
        UI_Lang_Lbl.Dock = DockStyle.Fill
        UI_Lang_Lbl.Location = New Point(3, 0)
        UI_Lang_Lbl.Name = "UI_Lang_Lbl"
        UI_Lang_Lbl.Size = New Size(95, 34)
        UI_Lang_Lbl.TabIndex = 12
        UI_Lang_Lbl.Text = "UI Language:"
        UI_Lang_Lbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' UI_Lang_Combo
        ' 
        UI_Lang_Combo.Dock = DockStyle.Left
        UI_Lang_Combo.DropDownStyle = ComboBoxStyle.DropDownList
        UI_Lang_Combo.FormattingEnabled = True
        UI_Lang_Combo.Location = New Point(104, 3)
        UI_Lang_Combo.Name = "UI_Lang_Combo"
        UI_Lang_Combo.Size = New Size(166, 28)
        UI_Lang_Combo.TabIndex = 11
        ' 
        ' GroupBox1
        ' 
        GroupBox1.AutoSize = True
        GroupBox1.Controls.Add(TableLayoutPanel17)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Location = New Point(3, 43)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(1000, 152)
        GroupBox1.TabIndex = 1
        GroupBox1.TabStop = False
        GroupBox1.Text = WhisperFolder
        ' 
        ' TableLayoutPanel17
        ' 
        TableLayoutPanel17.AutoSize = True
        TableLayoutPanel17.ColumnCount = 1
        TableLayoutPanel17.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel17.Controls.Add(TableLayoutPanel16, 0, 0)
        TableLayoutPanel17.Controls.Add(TableLayoutPanel18, 0, 1)
        TableLayoutPanel17.Controls.Add(TableLayoutPanel19, 0, 2)
        TableLayoutPanel17.Dock = DockStyle.Fill
        TableLayoutPanel17.Location = New Point(3, 23)
        TableLayoutPanel17.Name = "TableLayoutPanel17"
        TableLayoutPanel17.RowCount = 3
        TableLayoutPanel17.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        TableLayoutPanel17.RowStyles.Add(New RowStyle())
        TableLayoutPanel17.RowStyles.Add(New RowStyle())
        TableLayoutPanel17.Size = New Size(994, 126)
        TableLayoutPanel17.TabIndex = 0
        ' 
        ' TableLayoutPanel16
        ' 
        TableLayoutPanel16.AutoSize = True
        TableLayoutPanel16.ColumnCount = 3
        TableLayoutPanel16.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel16.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel16.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel16.Controls.Add(OpenWhisperFolder_BTN, 2, 0)
        TableLayoutPanel16.Controls.Add(DownloadAndInstallAuto_BTN, 0, 0)
        TableLayoutPanel16.Controls.Add(OpenWhisperGitHub_BTN, 1, 0)
        TableLayoutPanel16.Dock = DockStyle.Left
        TableLayoutPanel16.Location = New Point(3, 3)
        TableLayoutPanel16.Name = "TableLayoutPanel16"
        TableLayoutPanel16.RowCount = 1
        TableLayoutPanel16.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel16.Size = New Size(649, 34)
        TableLayoutPanel16.TabIndex = 1
        ' 
        ' OpenWhisperFolder_BTN
        ' 
        OpenWhisperFolder_BTN.AutoSize = True
        OpenWhisperFolder_BTN.Location = New Point(487, 3)
        OpenWhisperFolder_BTN.Name = "OpenWhisperFolder_BTN"
        OpenWhisperFolder_BTN.Size = New Size(159, 28)
        OpenWhisperFolder_BTN.TabIndex = 0
        OpenWhisperFolder_BTN.Text = "Open Whisper Folder"
        OpenWhisperFolder_BTN.UseVisualStyleBackColor = True
        ' 
        ' DownloadAndInstallAuto_BTN
        ' 
        DownloadAndInstallAuto_BTN.AutoSize = True
        DownloadAndInstallAuto_BTN.Location = New Point(3, 3)
        DownloadAndInstallAuto_BTN.Name = "DownloadAndInstallAuto_BTN"
        DownloadAndInstallAuto_BTN.Size = New Size(286, 28)
        DownloadAndInstallAuto_BTN.TabIndex = 2
        DownloadAndInstallAuto_BTN.Text = "Download and install the recommended"
        DownloadAndInstallAuto_BTN.UseVisualStyleBackColor = True
        ' 
        ' OpenWhisperGitHub_BTN
        ' 
        OpenWhisperGitHub_BTN.AutoSize = True
        OpenWhisperGitHub_BTN.Location = New Point(295, 3)
        OpenWhisperGitHub_BTN.Name = "OpenWhisperGitHub_BTN"
        OpenWhisperGitHub_BTN.Size = New Size(186, 28)
        OpenWhisperGitHub_BTN.TabIndex = 1
        OpenWhisperGitHub_BTN.Text = "Open Whispercpp Github"
        OpenWhisperGitHub_BTN.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel18
        ' 
        TableLayoutPanel18.AutoSize = True
        TableLayoutPanel18.ColumnCount = 2
        TableLayoutPanel18.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel18.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel18.Controls.Add(Whisper_Name_Lbl, 1, 1)
        TableLayoutPanel18.Controls.Add(VideoCard_Lbl, 0, 0)
        TableLayoutPanel18.Controls.Add(Whisper_Recomended_Lbl, 0, 1)
        TableLayoutPanel18.Controls.Add(GraphicCardName_Lbl, 1, 0)
        TableLayoutPanel18.Location = New Point(3, 43)
        TableLayoutPanel18.Name = "TableLayoutPanel18"
        TableLayoutPanel18.RowCount = 2
        TableLayoutPanel18.RowStyles.Add(New RowStyle())
        TableLayoutPanel18.RowStyles.Add(New RowStyle())
        TableLayoutPanel18.Size = New Size(185, 40)
        TableLayoutPanel18.TabIndex = 2
        ' 
        ' Whisper_Name_Lbl
        ' 
        Whisper_Name_Lbl.AutoSize = True
        Whisper_Name_Lbl.Location = New Point(167, 20)
        Whisper_Name_Lbl.Name = "Whisper_Name_Lbl"
        Whisper_Name_Lbl.Size = New Size(15, 20)
        Whisper_Name_Lbl.TabIndex = 14
        Whisper_Name_Lbl.TabStop = True
        Whisper_Name_Lbl.Text = "-"
        ' 
        ' VideoCard_Lbl
        ' 
        VideoCard_Lbl.AutoSize = True
        VideoCard_Lbl.Location = New Point(3, 0)
        VideoCard_Lbl.Name = "VideoCard_Lbl"
        VideoCard_Lbl.Size = New Size(137, 20)
        VideoCard_Lbl.TabIndex = 0
        VideoCard_Lbl.Text = "Your Graphics Card:"
        ' 
        ' Whisper_Recomended_Lbl
        ' 
        Whisper_Recomended_Lbl.AutoSize = True
        Whisper_Recomended_Lbl.Location = New Point(3, 20)
        Whisper_Recomended_Lbl.Name = "Whisper_Recomended_Lbl"
        Whisper_Recomended_Lbl.Size = New Size(158, 20)
        Whisper_Recomended_Lbl.TabIndex = 1
        Whisper_Recomended_Lbl.Text = "Recomended Whisper:"
        ' 
        ' GraphicCardName_Lbl
        ' 
        GraphicCardName_Lbl.AutoSize = True
        GraphicCardName_Lbl.Location = New Point(167, 0)
        GraphicCardName_Lbl.Name = "GraphicCardName_Lbl"
        GraphicCardName_Lbl.Size = New Size(15, 20)
        GraphicCardName_Lbl.TabIndex = 2
        GraphicCardName_Lbl.Text = "-"
        ' 
        ' TableLayoutPanel19
        ' 
        TableLayoutPanel19.AutoSize = True
        TableLayoutPanel19.ColumnCount = 2
        TableLayoutPanel19.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel19.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel19.Controls.Add(WhisperInstances_Lbl, 0, 0)
        TableLayoutPanel19.Controls.Add(WhisperInstances_Combo, 1, 0)
        TableLayoutPanel19.Dock = DockStyle.Fill
        TableLayoutPanel19.Location = New Point(3, 89)
        TableLayoutPanel19.Name = "TableLayoutPanel19"
        TableLayoutPanel19.RowCount = 1
        TableLayoutPanel19.RowStyles.Add(New RowStyle())
        TableLayoutPanel19.Size = New Size(988, 34)
        TableLayoutPanel19.TabIndex = 3
        ' 
        ' WhisperInstances_Lbl
        ' 
        WhisperInstances_Lbl.AutoSize = True
        WhisperInstances_Lbl.Dock = DockStyle.Fill
        WhisperInstances_Lbl.Location = New Point(3, 0)
        WhisperInstances_Lbl.Name = "WhisperInstances_Lbl"
        WhisperInstances_Lbl.Size = New Size(130, 34)
        WhisperInstances_Lbl.TabIndex = 0
        WhisperInstances_Lbl.Text = "Whisper Instances:"
        WhisperInstances_Lbl.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' WhisperInstances_Combo
        ' 
        WhisperInstances_Combo.Dock = DockStyle.Left
        WhisperInstances_Combo.DropDownStyle = ComboBoxStyle.DropDownList
        WhisperInstances_Combo.FormattingEnabled = True
        WhisperInstances_Combo.Location = New Point(139, 3)
        WhisperInstances_Combo.Name = "WhisperInstances_Combo"
        WhisperInstances_Combo.Size = New Size(273, 28)
        WhisperInstances_Combo.TabIndex = 1
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1348, 581)
        Controls.Add(TabControl1)
        KeyPreview = True
        Name = "Form1"
        Text = "Whisper Cublas Desktop"
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        TabPage2.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        TableLayoutPanel9.ResumeLayout(False)
        TableLayoutPanel9.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        TabPage3.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        TableLayoutPanel7.ResumeLayout(False)
        TableLayoutPanel10.ResumeLayout(False)
        TableLayoutPanel12.ResumeLayout(False)
        TableLayoutPanel12.PerformLayout()
        TableLayoutPanel13.ResumeLayout(False)
        TableLayoutPanel13.PerformLayout()
        TableLayoutPanel11.ResumeLayout(False)
        TableLayoutPanel11.PerformLayout()
        TableLayoutPanel8.ResumeLayout(False)
        TableLayoutPanel8.PerformLayout()
        TabPage5.ResumeLayout(False)
        TableLayoutPanel14.ResumeLayout(False)
        TableLayoutPanel14.PerformLayout()
        TableLayoutPanel15.ResumeLayout(False)
        TableLayoutPanel15.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        TableLayoutPanel17.ResumeLayout(False)
        TableLayoutPanel17.PerformLayout()
        TableLayoutPanel16.ResumeLayout(False)
        TableLayoutPanel16.PerformLayout()
        TableLayoutPanel18.ResumeLayout(False)
        TableLayoutPanel18.PerformLayout()
        TableLayoutPanel19.ResumeLayout(False)
        TableLayoutPanel19.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
