Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grpAsciiTable = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnExtendedAscii = New Infragistics.Win.Misc.UltraButton
        Me.btnAscii = New Infragistics.Win.Misc.UltraButton
        Me.grpBuiltInSetting = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnRemoveETX = New Infragistics.Win.Misc.UltraButton
        Me.btnAddETX = New Infragistics.Win.Misc.UltraButton
        Me.btnRemoveSTX = New Infragistics.Win.Misc.UltraButton
        Me.btnAddSTX = New Infragistics.Win.Misc.UltraButton
        Me.btnRemoveSpace = New Infragistics.Win.Misc.UltraButton
        Me.btnAddSpace = New Infragistics.Win.Misc.UltraButton
        Me.btnRemoveCRLF = New Infragistics.Win.Misc.UltraButton
        Me.btnAddCRLF = New Infragistics.Win.Misc.UltraButton
        Me.btnRemoveCR = New Infragistics.Win.Misc.UltraButton
        Me.btnAddCR = New Infragistics.Win.Misc.UltraButton
        Me.btnRemoveTAB = New Infragistics.Win.Misc.UltraButton
        Me.btnAddTAB = New Infragistics.Win.Misc.UltraButton
        Me.txtChequeNoFormat = New System.Windows.Forms.RichTextBox
        Me.chkChequeNoEdit = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtOutput = New System.Windows.Forms.RichTextBox
        Me.grpFieldSelection = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkCheqNo = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkAccNo = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkNewField = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkBSB = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.grpDelimeter = New Infragistics.Win.Misc.UltraGroupBox
        Me.btnRemoveDelimeter = New Infragistics.Win.Misc.UltraButton
        Me.txtDelimeter = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnAddDelimeter = New Infragistics.Win.Misc.UltraButton
        Me.btnUpAccNo = New Infragistics.Win.Misc.UltraButton
        Me.grpPredefinedFormat = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboPredefinedFormats = New System.Windows.Forms.ComboBox
        Me.txtAccountNoFormat = New System.Windows.Forms.RichTextBox
        Me.chkAccNoEdit = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblAccNoFormat = New Infragistics.Win.Misc.UltraLabel
        Me.grpImage = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkAddTimeToFileName = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkAddDateToFileName = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtImageFileName = New System.Windows.Forms.RichTextBox
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.btnImagePath = New Infragistics.Win.Misc.UltraButton
        Me.txtImagePath = New System.Windows.Forms.RichTextBox
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.btnDownAccNo = New Infragistics.Win.Misc.UltraButton
        Me.grpAccNoPreSuf = New Infragistics.Win.Misc.UltraGroupBox
        Me.radPrefixAccNo = New System.Windows.Forms.RadioButton
        Me.radSuffixAccNo = New System.Windows.Forms.RadioButton
        Me.lblFormatOutput = New Infragistics.Win.Misc.UltraLabel
        Me.grpBSBPreSuf = New Infragistics.Win.Misc.UltraGroupBox
        Me.radPrefixBSB = New System.Windows.Forms.RadioButton
        Me.radSuffixBSB = New System.Windows.Forms.RadioButton
        Me.btnUpBSB = New Infragistics.Win.Misc.UltraButton
        Me.btnDownBSB = New Infragistics.Win.Misc.UltraButton
        Me.grpCheqNoPreSuf = New Infragistics.Win.Misc.UltraGroupBox
        Me.radPrefixChqNo = New System.Windows.Forms.RadioButton
        Me.radSuffixChqNo = New System.Windows.Forms.RadioButton
        Me.btnUpChqNo = New Infragistics.Win.Misc.UltraButton
        Me.btnDownChqNo = New Infragistics.Win.Misc.UltraButton
        Me.txtBSBFormat = New System.Windows.Forms.RichTextBox
        Me.chkBSBEdit = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblChequeNoEdit = New Infragistics.Win.Misc.UltraLabel
        Me.lblBSB = New Infragistics.Win.Misc.UltraLabel
        Me.grpFieldSettings = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtFormatsBetweenSplits = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSplitChar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtNewChar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblSplitChar = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.chkSplit = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtOldChar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.chkReplace = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveChar = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox
        Me.radFillLeft = New System.Windows.Forms.RadioButton
        Me.radFillRight = New System.Windows.Forms.RadioButton
        Me.radFillBoth = New System.Windows.Forms.RadioButton
        Me.chkRemoveLeadingZero = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveSpace = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveDash = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtFillChar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblFillChar = New Infragistics.Win.Misc.UltraLabel
        Me.txtFillLength = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblFillLength = New Infragistics.Win.Misc.UltraLabel
        Me.chkFill = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtMaxLength = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grpPredefinedMSRFormat = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboPredefinedMSRFormats = New System.Windows.Forms.ComboBox
        Me.gprMSRFormat = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkMsgSingle = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkETX = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkSTX = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkReadCardOnly = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveBin = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveEndSen = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkRemoveLeadingSen = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkCR = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.grpMSRFieldSelection = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkTrack3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTrack2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTrack1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.txtMSRTimeOut = New System.Windows.Forms.RichTextBox
        Me.txtCheckTimeOut = New System.Windows.Forms.RichTextBox
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.btnExit = New Infragistics.Win.Misc.UltraButton
        Me.btnSave = New Infragistics.Win.Misc.UltraButton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.lblResult = New Infragistics.Win.Misc.UltraLabel
        Me.UltraCheckEditor1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraCheckEditor2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraButton1 = New Infragistics.Win.Misc.UltraButton
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.radSuffixFinal = New System.Windows.Forms.RadioButton
        Me.radPrefixFinal = New System.Windows.Forms.RadioButton
        Me.grpFinalPreSuf = New Infragistics.Win.Misc.UltraGroupBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grpAsciiTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAsciiTable.SuspendLayout()
        CType(Me.grpBuiltInSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBuiltInSetting.SuspendLayout()
        CType(Me.grpFieldSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFieldSelection.SuspendLayout()
        CType(Me.grpDelimeter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDelimeter.SuspendLayout()
        CType(Me.txtDelimeter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPredefinedFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPredefinedFormat.SuspendLayout()
        CType(Me.grpImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImage.SuspendLayout()
        CType(Me.grpAccNoPreSuf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccNoPreSuf.SuspendLayout()
        CType(Me.grpBSBPreSuf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBSBPreSuf.SuspendLayout()
        CType(Me.grpCheqNoPreSuf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCheqNoPreSuf.SuspendLayout()
        CType(Me.grpFieldSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFieldSettings.SuspendLayout()
        CType(Me.txtFormatsBetweenSplits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSplitChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOldChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.txtFillChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFillLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grpPredefinedMSRFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPredefinedMSRFormat.SuspendLayout()
        CType(Me.gprMSRFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gprMSRFormat.SuspendLayout()
        CType(Me.grpMSRFieldSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMSRFieldSelection.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.grpFinalPreSuf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFinalPreSuf.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(870, 573)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.txtOutput)
        Me.TabPage1.Controls.Add(Me.grpFinalPreSuf)
        Me.TabPage1.Controls.Add(Me.grpAsciiTable)
        Me.TabPage1.Controls.Add(Me.grpBuiltInSetting)
        Me.TabPage1.Controls.Add(Me.txtChequeNoFormat)
        Me.TabPage1.Controls.Add(Me.chkChequeNoEdit)
        Me.TabPage1.Controls.Add(Me.grpFieldSelection)
        Me.TabPage1.Controls.Add(Me.grpDelimeter)
        Me.TabPage1.Controls.Add(Me.btnUpAccNo)
        Me.TabPage1.Controls.Add(Me.grpPredefinedFormat)
        Me.TabPage1.Controls.Add(Me.txtAccountNoFormat)
        Me.TabPage1.Controls.Add(Me.chkAccNoEdit)
        Me.TabPage1.Controls.Add(Me.lblAccNoFormat)
        Me.TabPage1.Controls.Add(Me.grpImage)
        Me.TabPage1.Controls.Add(Me.btnDownAccNo)
        Me.TabPage1.Controls.Add(Me.grpAccNoPreSuf)
        Me.TabPage1.Controls.Add(Me.lblFormatOutput)
        Me.TabPage1.Controls.Add(Me.grpBSBPreSuf)
        Me.TabPage1.Controls.Add(Me.btnUpBSB)
        Me.TabPage1.Controls.Add(Me.btnDownBSB)
        Me.TabPage1.Controls.Add(Me.grpCheqNoPreSuf)
        Me.TabPage1.Controls.Add(Me.btnUpChqNo)
        Me.TabPage1.Controls.Add(Me.btnDownChqNo)
        Me.TabPage1.Controls.Add(Me.txtBSBFormat)
        Me.TabPage1.Controls.Add(Me.chkBSBEdit)
        Me.TabPage1.Controls.Add(Me.lblChequeNoEdit)
        Me.TabPage1.Controls.Add(Me.lblBSB)
        Me.TabPage1.Controls.Add(Me.grpFieldSettings)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(862, 544)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Check Settings"
        '
        'grpAsciiTable
        '
        Me.grpAsciiTable.Controls.Add(Me.btnExtendedAscii)
        Me.grpAsciiTable.Controls.Add(Me.btnAscii)
        Me.grpAsciiTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAsciiTable.Location = New System.Drawing.Point(613, 49)
        Me.grpAsciiTable.Name = "grpAsciiTable"
        Me.grpAsciiTable.Size = New System.Drawing.Size(236, 50)
        Me.grpAsciiTable.TabIndex = 76
        Me.grpAsciiTable.Text = "Display ASCII Tables"
        '
        'btnExtendedAscii
        '
        Me.btnExtendedAscii.Location = New System.Drawing.Point(121, 17)
        Me.btnExtendedAscii.Name = "btnExtendedAscii"
        Me.btnExtendedAscii.Size = New System.Drawing.Size(90, 27)
        Me.btnExtendedAscii.TabIndex = 2
        Me.btnExtendedAscii.Text = "Extended"
        '
        'btnAscii
        '
        Me.btnAscii.Location = New System.Drawing.Point(25, 17)
        Me.btnAscii.Name = "btnAscii"
        Me.btnAscii.Size = New System.Drawing.Size(90, 27)
        Me.btnAscii.TabIndex = 0
        Me.btnAscii.Text = "Standard"
        '
        'grpBuiltInSetting
        '
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveETX)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddETX)
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveSTX)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddSTX)
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveSpace)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddSpace)
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveCRLF)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddCRLF)
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveCR)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddCR)
        Me.grpBuiltInSetting.Controls.Add(Me.btnRemoveTAB)
        Me.grpBuiltInSetting.Controls.Add(Me.btnAddTAB)
        Me.grpBuiltInSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBuiltInSetting.Location = New System.Drawing.Point(613, 97)
        Me.grpBuiltInSetting.Name = "grpBuiltInSetting"
        Me.grpBuiltInSetting.Size = New System.Drawing.Size(236, 178)
        Me.grpBuiltInSetting.TabIndex = 78
        Me.grpBuiltInSetting.Text = "Built-in Formats"
        '
        'btnRemoveETX
        '
        Me.btnRemoveETX.Location = New System.Drawing.Point(113, 146)
        Me.btnRemoveETX.Name = "btnRemoveETX"
        Me.btnRemoveETX.Size = New System.Drawing.Size(107, 27)
        Me.btnRemoveETX.TabIndex = 13
        Me.btnRemoveETX.Text = "Remove ETX"
        '
        'btnAddETX
        '
        Me.btnAddETX.Location = New System.Drawing.Point(16, 146)
        Me.btnAddETX.Name = "btnAddETX"
        Me.btnAddETX.Size = New System.Drawing.Size(90, 27)
        Me.btnAddETX.TabIndex = 12
        Me.btnAddETX.Text = "Add ETX"
        '
        'btnRemoveSTX
        '
        Me.btnRemoveSTX.Location = New System.Drawing.Point(113, 120)
        Me.btnRemoveSTX.Name = "btnRemoveSTX"
        Me.btnRemoveSTX.Size = New System.Drawing.Size(107, 27)
        Me.btnRemoveSTX.TabIndex = 11
        Me.btnRemoveSTX.Text = "Remove STX"
        '
        'btnAddSTX
        '
        Me.btnAddSTX.Location = New System.Drawing.Point(16, 120)
        Me.btnAddSTX.Name = "btnAddSTX"
        Me.btnAddSTX.Size = New System.Drawing.Size(90, 27)
        Me.btnAddSTX.TabIndex = 10
        Me.btnAddSTX.Text = "Add STX"
        '
        'btnRemoveSpace
        '
        Me.btnRemoveSpace.Location = New System.Drawing.Point(113, 94)
        Me.btnRemoveSpace.Name = "btnRemoveSpace"
        Me.btnRemoveSpace.Size = New System.Drawing.Size(107, 27)
        Me.btnRemoveSpace.TabIndex = 7
        Me.btnRemoveSpace.Text = "Remove SPACE"
        '
        'btnAddSpace
        '
        Me.btnAddSpace.Location = New System.Drawing.Point(16, 94)
        Me.btnAddSpace.Name = "btnAddSpace"
        Me.btnAddSpace.Size = New System.Drawing.Size(90, 27)
        Me.btnAddSpace.TabIndex = 6
        Me.btnAddSpace.Text = "Add SPACE"
        '
        'btnRemoveCRLF
        '
        Me.btnRemoveCRLF.Location = New System.Drawing.Point(113, 68)
        Me.btnRemoveCRLF.Name = "btnRemoveCRLF"
        Me.btnRemoveCRLF.Size = New System.Drawing.Size(106, 27)
        Me.btnRemoveCRLF.TabIndex = 5
        Me.btnRemoveCRLF.Text = "Remove CRLF"
        '
        'btnAddCRLF
        '
        Me.btnAddCRLF.Location = New System.Drawing.Point(16, 68)
        Me.btnAddCRLF.Name = "btnAddCRLF"
        Me.btnAddCRLF.Size = New System.Drawing.Size(90, 27)
        Me.btnAddCRLF.TabIndex = 4
        Me.btnAddCRLF.Text = "Add CRLF"
        '
        'btnRemoveCR
        '
        Me.btnRemoveCR.Location = New System.Drawing.Point(113, 42)
        Me.btnRemoveCR.Name = "btnRemoveCR"
        Me.btnRemoveCR.Size = New System.Drawing.Size(106, 27)
        Me.btnRemoveCR.TabIndex = 3
        Me.btnRemoveCR.Text = "Remove CR"
        '
        'btnAddCR
        '
        Me.btnAddCR.Location = New System.Drawing.Point(16, 42)
        Me.btnAddCR.Name = "btnAddCR"
        Me.btnAddCR.Size = New System.Drawing.Size(90, 27)
        Me.btnAddCR.TabIndex = 2
        Me.btnAddCR.Text = "Add CR"
        '
        'btnRemoveTAB
        '
        Me.btnRemoveTAB.Location = New System.Drawing.Point(113, 16)
        Me.btnRemoveTAB.Name = "btnRemoveTAB"
        Me.btnRemoveTAB.Size = New System.Drawing.Size(106, 27)
        Me.btnRemoveTAB.TabIndex = 1
        Me.btnRemoveTAB.Text = "Remove TAB"
        '
        'btnAddTAB
        '
        Me.btnAddTAB.Location = New System.Drawing.Point(16, 16)
        Me.btnAddTAB.Name = "btnAddTAB"
        Me.btnAddTAB.Size = New System.Drawing.Size(90, 27)
        Me.btnAddTAB.TabIndex = 0
        Me.btnAddTAB.Tag = ""
        Me.btnAddTAB.Text = "Add TAB"
        '
        'txtChequeNoFormat
        '
        Me.txtChequeNoFormat.Enabled = False
        Me.txtChequeNoFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChequeNoFormat.Location = New System.Drawing.Point(15, 31)
        Me.txtChequeNoFormat.Name = "txtChequeNoFormat"
        Me.txtChequeNoFormat.Size = New System.Drawing.Size(576, 29)
        Me.txtChequeNoFormat.TabIndex = 63
        Me.txtChequeNoFormat.Text = ""
        '
        'chkChequeNoEdit
        '
        Me.chkChequeNoEdit.Location = New System.Drawing.Point(130, 8)
        Me.chkChequeNoEdit.Name = "chkChequeNoEdit"
        Me.chkChequeNoEdit.Size = New System.Drawing.Size(19, 25)
        Me.chkChequeNoEdit.TabIndex = 58
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.Color.White
        Me.txtOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.Location = New System.Drawing.Point(15, 213)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.Size = New System.Drawing.Size(580, 62)
        Me.txtOutput.TabIndex = 59
        Me.txtOutput.Text = ""
        '
        'grpFieldSelection
        '
        Me.grpFieldSelection.Controls.Add(Me.chkCheqNo)
        Me.grpFieldSelection.Controls.Add(Me.chkAccNo)
        Me.grpFieldSelection.Controls.Add(Me.chkNewField)
        Me.grpFieldSelection.Controls.Add(Me.chkBSB)
        Me.grpFieldSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFieldSelection.Location = New System.Drawing.Point(13, 364)
        Me.grpFieldSelection.Name = "grpFieldSelection"
        Me.grpFieldSelection.Size = New System.Drawing.Size(102, 158)
        Me.grpFieldSelection.TabIndex = 74
        Me.grpFieldSelection.Text = "Fields in-use"
        '
        'chkCheqNo
        '
        Me.chkCheqNo.Checked = True
        Me.chkCheqNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheqNo.Location = New System.Drawing.Point(11, 23)
        Me.chkCheqNo.Name = "chkCheqNo"
        Me.chkCheqNo.Size = New System.Drawing.Size(84, 25)
        Me.chkCheqNo.TabIndex = 3
        Me.chkCheqNo.Text = "Cheque No"
        '
        'chkAccNo
        '
        Me.chkAccNo.Checked = True
        Me.chkAccNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAccNo.Location = New System.Drawing.Point(10, 84)
        Me.chkAccNo.Name = "chkAccNo"
        Me.chkAccNo.Size = New System.Drawing.Size(85, 25)
        Me.chkAccNo.TabIndex = 2
        Me.chkAccNo.Text = "Account No"
        '
        'chkNewField
        '
        Me.chkNewField.Checked = True
        Me.chkNewField.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNewField.Location = New System.Drawing.Point(10, 115)
        Me.chkNewField.Name = "chkNewField"
        Me.chkNewField.Size = New System.Drawing.Size(78, 25)
        Me.chkNewField.TabIndex = 1
        Me.chkNewField.Text = "New Field"
        Me.chkNewField.Visible = False
        '
        'chkBSB
        '
        Me.chkBSB.Checked = True
        Me.chkBSB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBSB.Location = New System.Drawing.Point(11, 54)
        Me.chkBSB.Name = "chkBSB"
        Me.chkBSB.Size = New System.Drawing.Size(78, 25)
        Me.chkBSB.TabIndex = 0
        Me.chkBSB.Text = "BSB"
        '
        'grpDelimeter
        '
        Me.grpDelimeter.Controls.Add(Me.btnRemoveDelimeter)
        Me.grpDelimeter.Controls.Add(Me.txtDelimeter)
        Me.grpDelimeter.Controls.Add(Me.btnAddDelimeter)
        Me.grpDelimeter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDelimeter.Location = New System.Drawing.Point(613, 275)
        Me.grpDelimeter.Name = "grpDelimeter"
        Me.grpDelimeter.Size = New System.Drawing.Size(236, 91)
        Me.grpDelimeter.TabIndex = 75
        Me.grpDelimeter.Text = "Delimiter Settings"
        '
        'btnRemoveDelimeter
        '
        Me.btnRemoveDelimeter.Location = New System.Drawing.Point(121, 53)
        Me.btnRemoveDelimeter.Name = "btnRemoveDelimeter"
        Me.btnRemoveDelimeter.Size = New System.Drawing.Size(90, 27)
        Me.btnRemoveDelimeter.TabIndex = 2
        Me.btnRemoveDelimeter.Text = "Remove"
        '
        'txtDelimeter
        '
        Me.txtDelimeter.Location = New System.Drawing.Point(25, 23)
        Me.txtDelimeter.MaxLength = 3
        Me.txtDelimeter.Name = "txtDelimeter"
        Me.txtDelimeter.Size = New System.Drawing.Size(186, 23)
        Me.txtDelimeter.TabIndex = 1
        '
        'btnAddDelimeter
        '
        Me.btnAddDelimeter.Location = New System.Drawing.Point(25, 53)
        Me.btnAddDelimeter.Name = "btnAddDelimeter"
        Me.btnAddDelimeter.Size = New System.Drawing.Size(90, 27)
        Me.btnAddDelimeter.TabIndex = 0
        Me.btnAddDelimeter.Text = "ADD"
        '
        'btnUpAccNo
        '
        Me.btnUpAccNo.Enabled = False
        Me.btnUpAccNo.Location = New System.Drawing.Point(502, 127)
        Me.btnUpAccNo.Name = "btnUpAccNo"
        Me.btnUpAccNo.Size = New System.Drawing.Size(45, 22)
        Me.btnUpAccNo.TabIndex = 85
        Me.btnUpAccNo.Text = "Up"
        '
        'grpPredefinedFormat
        '
        Me.grpPredefinedFormat.Controls.Add(Me.cboPredefinedFormats)
        Me.grpPredefinedFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPredefinedFormat.Location = New System.Drawing.Point(613, 3)
        Me.grpPredefinedFormat.Name = "grpPredefinedFormat"
        Me.grpPredefinedFormat.Size = New System.Drawing.Size(236, 47)
        Me.grpPredefinedFormat.TabIndex = 87
        Me.grpPredefinedFormat.Text = "Predefined Formats"
        '
        'cboPredefinedFormats
        '
        Me.cboPredefinedFormats.FormattingEnabled = True
        Me.cboPredefinedFormats.Location = New System.Drawing.Point(6, 17)
        Me.cboPredefinedFormats.Name = "cboPredefinedFormats"
        Me.cboPredefinedFormats.Size = New System.Drawing.Size(223, 23)
        Me.cboPredefinedFormats.TabIndex = 0
        '
        'txtAccountNoFormat
        '
        Me.txtAccountNoFormat.Enabled = False
        Me.txtAccountNoFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountNoFormat.Location = New System.Drawing.Point(15, 151)
        Me.txtAccountNoFormat.Name = "txtAccountNoFormat"
        Me.txtAccountNoFormat.Size = New System.Drawing.Size(578, 29)
        Me.txtAccountNoFormat.TabIndex = 80
        Me.txtAccountNoFormat.Text = ""
        '
        'chkAccNoEdit
        '
        Me.chkAccNoEdit.Location = New System.Drawing.Point(127, 126)
        Me.chkAccNoEdit.Name = "chkAccNoEdit"
        Me.chkAccNoEdit.Size = New System.Drawing.Size(24, 25)
        Me.chkAccNoEdit.TabIndex = 82
        '
        'lblAccNoFormat
        '
        Me.lblAccNoFormat.Enabled = False
        Me.lblAccNoFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccNoFormat.Location = New System.Drawing.Point(15, 132)
        Me.lblAccNoFormat.Name = "lblAccNoFormat"
        Me.lblAccNoFormat.Size = New System.Drawing.Size(118, 20)
        Me.lblAccNoFormat.TabIndex = 81
        Me.lblAccNoFormat.Text = "AccountNo Format"
        '
        'grpImage
        '
        Me.grpImage.Controls.Add(Me.chkAddTimeToFileName)
        Me.grpImage.Controls.Add(Me.chkAddDateToFileName)
        Me.grpImage.Controls.Add(Me.txtImageFileName)
        Me.grpImage.Controls.Add(Me.UltraLabel9)
        Me.grpImage.Controls.Add(Me.btnImagePath)
        Me.grpImage.Controls.Add(Me.txtImagePath)
        Me.grpImage.Controls.Add(Me.UltraLabel8)
        Me.grpImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImage.Location = New System.Drawing.Point(13, 275)
        Me.grpImage.Name = "grpImage"
        Me.grpImage.Size = New System.Drawing.Size(582, 91)
        Me.grpImage.TabIndex = 79
        Me.grpImage.Text = "Scanned Image Path"
        '
        'chkAddTimeToFileName
        '
        Me.chkAddTimeToFileName.Location = New System.Drawing.Point(488, 20)
        Me.chkAddTimeToFileName.Name = "chkAddTimeToFileName"
        Me.chkAddTimeToFileName.Size = New System.Drawing.Size(81, 25)
        Me.chkAddTimeToFileName.TabIndex = 55
        Me.chkAddTimeToFileName.Text = "Add Time"
        '
        'chkAddDateToFileName
        '
        Me.chkAddDateToFileName.Location = New System.Drawing.Point(488, 51)
        Me.chkAddDateToFileName.Name = "chkAddDateToFileName"
        Me.chkAddDateToFileName.Size = New System.Drawing.Size(81, 25)
        Me.chkAddDateToFileName.TabIndex = 54
        Me.chkAddDateToFileName.Text = "Add Date"
        '
        'txtImageFileName
        '
        Me.txtImageFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImageFileName.Location = New System.Drawing.Point(53, 53)
        Me.txtImageFileName.Multiline = False
        Me.txtImageFileName.Name = "txtImageFileName"
        Me.txtImageFileName.Size = New System.Drawing.Size(380, 27)
        Me.txtImageFileName.TabIndex = 53
        Me.txtImageFileName.Text = ""
        '
        'UltraLabel9
        '
        Me.UltraLabel9.Location = New System.Drawing.Point(12, 54)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(41, 23)
        Me.UltraLabel9.TabIndex = 52
        Me.UltraLabel9.Text = "Name"
        '
        'btnImagePath
        '
        Me.btnImagePath.Location = New System.Drawing.Point(439, 21)
        Me.btnImagePath.Name = "btnImagePath"
        Me.btnImagePath.Size = New System.Drawing.Size(28, 27)
        Me.btnImagePath.TabIndex = 51
        Me.btnImagePath.Text = "..."
        '
        'txtImagePath
        '
        Me.txtImagePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImagePath.Location = New System.Drawing.Point(53, 21)
        Me.txtImagePath.Multiline = False
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.ReadOnly = True
        Me.txtImagePath.Size = New System.Drawing.Size(380, 27)
        Me.txtImagePath.TabIndex = 50
        Me.txtImagePath.Text = ""
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(12, 23)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(31, 23)
        Me.UltraLabel8.TabIndex = 0
        Me.UltraLabel8.Text = "Path"
        '
        'btnDownAccNo
        '
        Me.btnDownAccNo.Enabled = False
        Me.btnDownAccNo.Location = New System.Drawing.Point(548, 127)
        Me.btnDownAccNo.Name = "btnDownAccNo"
        Me.btnDownAccNo.Size = New System.Drawing.Size(45, 22)
        Me.btnDownAccNo.TabIndex = 84
        Me.btnDownAccNo.Text = "Down"
        '
        'grpAccNoPreSuf
        '
        Me.grpAccNoPreSuf.Controls.Add(Me.radPrefixAccNo)
        Me.grpAccNoPreSuf.Controls.Add(Me.radSuffixAccNo)
        Me.grpAccNoPreSuf.Enabled = False
        Me.grpAccNoPreSuf.Location = New System.Drawing.Point(150, 126)
        Me.grpAccNoPreSuf.Name = "grpAccNoPreSuf"
        Me.grpAccNoPreSuf.Size = New System.Drawing.Size(112, 23)
        Me.grpAccNoPreSuf.TabIndex = 83
        '
        'radPrefixAccNo
        '
        Me.radPrefixAccNo.AutoSize = True
        Me.radPrefixAccNo.Location = New System.Drawing.Point(6, 2)
        Me.radPrefixAccNo.Name = "radPrefixAccNo"
        Me.radPrefixAccNo.Size = New System.Drawing.Size(51, 17)
        Me.radPrefixAccNo.TabIndex = 19
        Me.radPrefixAccNo.Text = "Prefix"
        Me.radPrefixAccNo.UseVisualStyleBackColor = True
        '
        'radSuffixAccNo
        '
        Me.radSuffixAccNo.AutoSize = True
        Me.radSuffixAccNo.Checked = True
        Me.radSuffixAccNo.Location = New System.Drawing.Point(57, 2)
        Me.radSuffixAccNo.Name = "radSuffixAccNo"
        Me.radSuffixAccNo.Size = New System.Drawing.Size(51, 17)
        Me.radSuffixAccNo.TabIndex = 20
        Me.radSuffixAccNo.TabStop = True
        Me.radSuffixAccNo.Text = "Suffix"
        Me.radSuffixAccNo.UseVisualStyleBackColor = True
        '
        'lblFormatOutput
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblFormatOutput.Appearance = Appearance1
        Me.lblFormatOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormatOutput.Location = New System.Drawing.Point(15, 190)
        Me.lblFormatOutput.Name = "lblFormatOutput"
        Me.lblFormatOutput.Size = New System.Drawing.Size(118, 20)
        Me.lblFormatOutput.TabIndex = 60
        Me.lblFormatOutput.Text = "Final Format Output"
        '
        'grpBSBPreSuf
        '
        Me.grpBSBPreSuf.Controls.Add(Me.radPrefixBSB)
        Me.grpBSBPreSuf.Controls.Add(Me.radSuffixBSB)
        Me.grpBSBPreSuf.Enabled = False
        Me.grpBSBPreSuf.Location = New System.Drawing.Point(152, 66)
        Me.grpBSBPreSuf.Name = "grpBSBPreSuf"
        Me.grpBSBPreSuf.Size = New System.Drawing.Size(113, 23)
        Me.grpBSBPreSuf.TabIndex = 67
        '
        'radPrefixBSB
        '
        Me.radPrefixBSB.AutoSize = True
        Me.radPrefixBSB.Location = New System.Drawing.Point(4, 2)
        Me.radPrefixBSB.Name = "radPrefixBSB"
        Me.radPrefixBSB.Size = New System.Drawing.Size(51, 17)
        Me.radPrefixBSB.TabIndex = 19
        Me.radPrefixBSB.Text = "Prefix"
        Me.radPrefixBSB.UseVisualStyleBackColor = True
        '
        'radSuffixBSB
        '
        Me.radSuffixBSB.AutoSize = True
        Me.radSuffixBSB.Checked = True
        Me.radSuffixBSB.Location = New System.Drawing.Point(59, 2)
        Me.radSuffixBSB.Name = "radSuffixBSB"
        Me.radSuffixBSB.Size = New System.Drawing.Size(51, 17)
        Me.radSuffixBSB.TabIndex = 20
        Me.radSuffixBSB.TabStop = True
        Me.radSuffixBSB.Text = "Suffix"
        Me.radSuffixBSB.UseVisualStyleBackColor = True
        '
        'btnUpBSB
        '
        Me.btnUpBSB.Enabled = False
        Me.btnUpBSB.Location = New System.Drawing.Point(502, 66)
        Me.btnUpBSB.Name = "btnUpBSB"
        Me.btnUpBSB.Size = New System.Drawing.Size(45, 22)
        Me.btnUpBSB.TabIndex = 71
        Me.btnUpBSB.Text = "Up"
        '
        'btnDownBSB
        '
        Me.btnDownBSB.Enabled = False
        Me.btnDownBSB.Location = New System.Drawing.Point(548, 66)
        Me.btnDownBSB.Name = "btnDownBSB"
        Me.btnDownBSB.Size = New System.Drawing.Size(45, 22)
        Me.btnDownBSB.TabIndex = 70
        Me.btnDownBSB.Text = "Down"
        '
        'grpCheqNoPreSuf
        '
        Me.grpCheqNoPreSuf.Controls.Add(Me.radPrefixChqNo)
        Me.grpCheqNoPreSuf.Controls.Add(Me.radSuffixChqNo)
        Me.grpCheqNoPreSuf.Enabled = False
        Me.grpCheqNoPreSuf.Location = New System.Drawing.Point(152, 7)
        Me.grpCheqNoPreSuf.Name = "grpCheqNoPreSuf"
        Me.grpCheqNoPreSuf.Size = New System.Drawing.Size(113, 23)
        Me.grpCheqNoPreSuf.TabIndex = 66
        '
        'radPrefixChqNo
        '
        Me.radPrefixChqNo.AutoSize = True
        Me.radPrefixChqNo.Location = New System.Drawing.Point(6, 2)
        Me.radPrefixChqNo.Name = "radPrefixChqNo"
        Me.radPrefixChqNo.Size = New System.Drawing.Size(51, 17)
        Me.radPrefixChqNo.TabIndex = 19
        Me.radPrefixChqNo.Text = "Prefix"
        Me.radPrefixChqNo.UseVisualStyleBackColor = True
        '
        'radSuffixChqNo
        '
        Me.radSuffixChqNo.AutoSize = True
        Me.radSuffixChqNo.Checked = True
        Me.radSuffixChqNo.Location = New System.Drawing.Point(59, 2)
        Me.radSuffixChqNo.Name = "radSuffixChqNo"
        Me.radSuffixChqNo.Size = New System.Drawing.Size(51, 17)
        Me.radSuffixChqNo.TabIndex = 20
        Me.radSuffixChqNo.TabStop = True
        Me.radSuffixChqNo.Text = "Suffix"
        Me.radSuffixChqNo.UseVisualStyleBackColor = True
        '
        'btnUpChqNo
        '
        Me.btnUpChqNo.Enabled = False
        Me.btnUpChqNo.Location = New System.Drawing.Point(502, 7)
        Me.btnUpChqNo.Name = "btnUpChqNo"
        Me.btnUpChqNo.Size = New System.Drawing.Size(45, 22)
        Me.btnUpChqNo.TabIndex = 69
        Me.btnUpChqNo.Text = "Up"
        '
        'btnDownChqNo
        '
        Me.btnDownChqNo.Enabled = False
        Me.btnDownChqNo.Location = New System.Drawing.Point(548, 7)
        Me.btnDownChqNo.Name = "btnDownChqNo"
        Me.btnDownChqNo.Size = New System.Drawing.Size(45, 22)
        Me.btnDownChqNo.TabIndex = 68
        Me.btnDownChqNo.Text = "Down"
        '
        'txtBSBFormat
        '
        Me.txtBSBFormat.Enabled = False
        Me.txtBSBFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSBFormat.Location = New System.Drawing.Point(15, 90)
        Me.txtBSBFormat.Name = "txtBSBFormat"
        Me.txtBSBFormat.Size = New System.Drawing.Size(576, 29)
        Me.txtBSBFormat.TabIndex = 61
        Me.txtBSBFormat.Text = ""
        '
        'chkBSBEdit
        '
        Me.chkBSBEdit.Location = New System.Drawing.Point(129, 67)
        Me.chkBSBEdit.Name = "chkBSBEdit"
        Me.chkBSBEdit.Size = New System.Drawing.Size(26, 25)
        Me.chkBSBEdit.TabIndex = 65
        '
        'lblChequeNoEdit
        '
        Me.lblChequeNoEdit.Enabled = False
        Me.lblChequeNoEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChequeNoEdit.Location = New System.Drawing.Point(15, 12)
        Me.lblChequeNoEdit.Name = "lblChequeNoEdit"
        Me.lblChequeNoEdit.Size = New System.Drawing.Size(118, 20)
        Me.lblChequeNoEdit.TabIndex = 64
        Me.lblChequeNoEdit.Text = "ChequeNo Format"
        '
        'lblBSB
        '
        Me.lblBSB.Enabled = False
        Me.lblBSB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSB.Location = New System.Drawing.Point(15, 72)
        Me.lblBSB.Name = "lblBSB"
        Me.lblBSB.Size = New System.Drawing.Size(93, 20)
        Me.lblBSB.TabIndex = 62
        Me.lblBSB.Text = "BSB Format"
        '
        'grpFieldSettings
        '
        Me.grpFieldSettings.Controls.Add(Me.txtFormatsBetweenSplits)
        Me.grpFieldSettings.Controls.Add(Me.UltraLabel2)
        Me.grpFieldSettings.Controls.Add(Me.txtSplitChar)
        Me.grpFieldSettings.Controls.Add(Me.txtNewChar)
        Me.grpFieldSettings.Controls.Add(Me.lblSplitChar)
        Me.grpFieldSettings.Controls.Add(Me.UltraLabel5)
        Me.grpFieldSettings.Controls.Add(Me.chkSplit)
        Me.grpFieldSettings.Controls.Add(Me.txtOldChar)
        Me.grpFieldSettings.Controls.Add(Me.UltraLabel7)
        Me.grpFieldSettings.Controls.Add(Me.chkReplace)
        Me.grpFieldSettings.Controls.Add(Me.chkRemoveChar)
        Me.grpFieldSettings.Controls.Add(Me.UltraGroupBox3)
        Me.grpFieldSettings.Controls.Add(Me.chkRemoveLeadingZero)
        Me.grpFieldSettings.Controls.Add(Me.chkRemoveSpace)
        Me.grpFieldSettings.Controls.Add(Me.chkRemoveDash)
        Me.grpFieldSettings.Controls.Add(Me.txtFillChar)
        Me.grpFieldSettings.Controls.Add(Me.lblFillChar)
        Me.grpFieldSettings.Controls.Add(Me.txtFillLength)
        Me.grpFieldSettings.Controls.Add(Me.lblFillLength)
        Me.grpFieldSettings.Controls.Add(Me.chkFill)
        Me.grpFieldSettings.Controls.Add(Me.txtMaxLength)
        Me.grpFieldSettings.Controls.Add(Me.UltraLabel6)
        Me.grpFieldSettings.Enabled = False
        Me.grpFieldSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFieldSettings.Location = New System.Drawing.Point(123, 364)
        Me.grpFieldSettings.Name = "grpFieldSettings"
        Me.grpFieldSettings.Size = New System.Drawing.Size(726, 158)
        Me.grpFieldSettings.TabIndex = 77
        Me.grpFieldSettings.Text = "Field Formats"
        '
        'txtFormatsBetweenSplits
        '
        Me.txtFormatsBetweenSplits.Location = New System.Drawing.Point(490, 91)
        Me.txtFormatsBetweenSplits.MaxLength = 256
        Me.txtFormatsBetweenSplits.Name = "txtFormatsBetweenSplits"
        Me.txtFormatsBetweenSplits.Size = New System.Drawing.Size(219, 23)
        Me.txtFormatsBetweenSplits.TabIndex = 64
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(490, 75)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(220, 18)
        Me.UltraLabel2.TabIndex = 63
        Me.UltraLabel2.Text = "Formats between (<Format> i.e <9>)"
        '
        'txtSplitChar
        '
        Me.txtSplitChar.Location = New System.Drawing.Point(490, 51)
        Me.txtSplitChar.MaxLength = 3
        Me.txtSplitChar.Name = "txtSplitChar"
        Me.txtSplitChar.Size = New System.Drawing.Size(68, 23)
        Me.txtSplitChar.TabIndex = 62
        '
        'txtNewChar
        '
        Me.txtNewChar.Location = New System.Drawing.Point(379, 91)
        Me.txtNewChar.MaxLength = 3
        Me.txtNewChar.Name = "txtNewChar"
        Me.txtNewChar.Size = New System.Drawing.Size(68, 23)
        Me.txtNewChar.TabIndex = 60
        '
        'lblSplitChar
        '
        Me.lblSplitChar.Location = New System.Drawing.Point(490, 35)
        Me.lblSplitChar.Name = "lblSplitChar"
        Me.lblSplitChar.Size = New System.Drawing.Size(73, 18)
        Me.lblSplitChar.TabIndex = 61
        Me.lblSplitChar.Text = "Split Char"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(377, 75)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel5.TabIndex = 59
        Me.UltraLabel5.Text = "New Char"
        '
        'chkSplit
        '
        Me.chkSplit.Location = New System.Drawing.Point(490, 19)
        Me.chkSplit.Name = "chkSplit"
        Me.chkSplit.Size = New System.Drawing.Size(54, 15)
        Me.chkSplit.TabIndex = 56
        Me.chkSplit.Text = "Split"
        '
        'txtOldChar
        '
        Me.txtOldChar.Location = New System.Drawing.Point(379, 51)
        Me.txtOldChar.MaxLength = 3
        Me.txtOldChar.Name = "txtOldChar"
        Me.txtOldChar.Size = New System.Drawing.Size(68, 23)
        Me.txtOldChar.TabIndex = 58
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(377, 35)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(86, 18)
        Me.UltraLabel7.TabIndex = 57
        Me.UltraLabel7.Text = "Old Char"
        '
        'chkReplace
        '
        Me.chkReplace.Location = New System.Drawing.Point(379, 12)
        Me.chkReplace.Name = "chkReplace"
        Me.chkReplace.Size = New System.Drawing.Size(73, 29)
        Me.chkReplace.TabIndex = 56
        Me.chkReplace.Text = "Replace"
        '
        'chkRemoveChar
        '
        Me.chkRemoveChar.Location = New System.Drawing.Point(12, 120)
        Me.chkRemoveChar.Name = "chkRemoveChar"
        Me.chkRemoveChar.Size = New System.Drawing.Size(163, 22)
        Me.chkRemoveChar.TabIndex = 55
        Me.chkRemoveChar.Text = "Removes Chars"
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.radFillLeft)
        Me.UltraGroupBox3.Controls.Add(Me.radFillRight)
        Me.UltraGroupBox3.Controls.Add(Me.radFillBoth)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(186, 80)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(149, 68)
        Me.UltraGroupBox3.TabIndex = 54
        Me.UltraGroupBox3.Text = "Fill Direction"
        '
        'radFillLeft
        '
        Me.radFillLeft.AutoSize = True
        Me.radFillLeft.Location = New System.Drawing.Point(6, 27)
        Me.radFillLeft.Name = "radFillLeft"
        Me.radFillLeft.Size = New System.Drawing.Size(64, 19)
        Me.radFillLeft.TabIndex = 44
        Me.radFillLeft.Text = "Fill Left"
        Me.radFillLeft.UseVisualStyleBackColor = True
        '
        'radFillRight
        '
        Me.radFillRight.AutoSize = True
        Me.radFillRight.Location = New System.Drawing.Point(76, 28)
        Me.radFillRight.Name = "radFillRight"
        Me.radFillRight.Size = New System.Drawing.Size(70, 19)
        Me.radFillRight.TabIndex = 45
        Me.radFillRight.Text = "Or Right"
        Me.radFillRight.UseVisualStyleBackColor = True
        '
        'radFillBoth
        '
        Me.radFillBoth.AutoSize = True
        Me.radFillBoth.Location = New System.Drawing.Point(6, 49)
        Me.radFillBoth.Name = "radFillBoth"
        Me.radFillBoth.Size = New System.Drawing.Size(66, 19)
        Me.radFillBoth.TabIndex = 46
        Me.radFillBoth.Text = "Or Both"
        Me.radFillBoth.UseVisualStyleBackColor = True
        '
        'chkRemoveLeadingZero
        '
        Me.chkRemoveLeadingZero.Location = New System.Drawing.Point(12, 99)
        Me.chkRemoveLeadingZero.Name = "chkRemoveLeadingZero"
        Me.chkRemoveLeadingZero.Size = New System.Drawing.Size(163, 22)
        Me.chkRemoveLeadingZero.TabIndex = 52
        Me.chkRemoveLeadingZero.Text = "Removes Leading Zeros"
        '
        'chkRemoveSpace
        '
        Me.chkRemoveSpace.Location = New System.Drawing.Point(12, 78)
        Me.chkRemoveSpace.Name = "chkRemoveSpace"
        Me.chkRemoveSpace.Size = New System.Drawing.Size(126, 22)
        Me.chkRemoveSpace.TabIndex = 51
        Me.chkRemoveSpace.Text = "Removes Spaces"
        '
        'chkRemoveDash
        '
        Me.chkRemoveDash.Location = New System.Drawing.Point(12, 55)
        Me.chkRemoveDash.Name = "chkRemoveDash"
        Me.chkRemoveDash.Size = New System.Drawing.Size(126, 25)
        Me.chkRemoveDash.TabIndex = 50
        Me.chkRemoveDash.Text = "Removes Dashes"
        '
        'txtFillChar
        '
        Me.txtFillChar.Location = New System.Drawing.Point(267, 51)
        Me.txtFillChar.MaxLength = 3
        Me.txtFillChar.Name = "txtFillChar"
        Me.txtFillChar.Size = New System.Drawing.Size(68, 23)
        Me.txtFillChar.TabIndex = 43
        '
        'lblFillChar
        '
        Me.lblFillChar.Location = New System.Drawing.Point(264, 35)
        Me.lblFillChar.Name = "lblFillChar"
        Me.lblFillChar.Size = New System.Drawing.Size(60, 18)
        Me.lblFillChar.TabIndex = 42
        Me.lblFillChar.Text = "Fill Char"
        '
        'txtFillLength
        '
        Me.txtFillLength.Location = New System.Drawing.Point(188, 51)
        Me.txtFillLength.MaxLength = 5
        Me.txtFillLength.Name = "txtFillLength"
        Me.txtFillLength.Size = New System.Drawing.Size(68, 23)
        Me.txtFillLength.TabIndex = 41
        '
        'lblFillLength
        '
        Me.lblFillLength.Location = New System.Drawing.Point(186, 35)
        Me.lblFillLength.Name = "lblFillLength"
        Me.lblFillLength.Size = New System.Drawing.Size(74, 18)
        Me.lblFillLength.TabIndex = 40
        Me.lblFillLength.Text = "Fill Length"
        '
        'chkFill
        '
        Me.chkFill.Location = New System.Drawing.Point(188, 12)
        Me.chkFill.Name = "chkFill"
        Me.chkFill.Size = New System.Drawing.Size(47, 29)
        Me.chkFill.TabIndex = 39
        Me.chkFill.Text = "Fill"
        '
        'txtMaxLength
        '
        Me.txtMaxLength.Location = New System.Drawing.Point(12, 32)
        Me.txtMaxLength.MaxLength = 5
        Me.txtMaxLength.Name = "txtMaxLength"
        Me.txtMaxLength.Size = New System.Drawing.Size(68, 23)
        Me.txtMaxLength.TabIndex = 38
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(10, 16)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(74, 18)
        Me.UltraLabel6.TabIndex = 37
        Me.UltraLabel6.Text = "Max Length"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.grpPredefinedMSRFormat)
        Me.TabPage2.Controls.Add(Me.gprMSRFormat)
        Me.TabPage2.Controls.Add(Me.grpMSRFieldSelection)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(862, 544)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MSR Settings"
        '
        'grpPredefinedMSRFormat
        '
        Me.grpPredefinedMSRFormat.Controls.Add(Me.cboPredefinedMSRFormats)
        Me.grpPredefinedMSRFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPredefinedMSRFormat.Location = New System.Drawing.Point(16, 3)
        Me.grpPredefinedMSRFormat.Name = "grpPredefinedMSRFormat"
        Me.grpPredefinedMSRFormat.Size = New System.Drawing.Size(410, 56)
        Me.grpPredefinedMSRFormat.TabIndex = 66
        Me.grpPredefinedMSRFormat.Text = "Predefined Formats"
        '
        'cboPredefinedMSRFormats
        '
        Me.cboPredefinedMSRFormats.FormattingEnabled = True
        Me.cboPredefinedMSRFormats.Location = New System.Drawing.Point(6, 17)
        Me.cboPredefinedMSRFormats.Name = "cboPredefinedMSRFormats"
        Me.cboPredefinedMSRFormats.Size = New System.Drawing.Size(398, 23)
        Me.cboPredefinedMSRFormats.TabIndex = 0
        '
        'gprMSRFormat
        '
        Me.gprMSRFormat.Controls.Add(Me.chkMsgSingle)
        Me.gprMSRFormat.Controls.Add(Me.chkETX)
        Me.gprMSRFormat.Controls.Add(Me.chkSTX)
        Me.gprMSRFormat.Controls.Add(Me.chkReadCardOnly)
        Me.gprMSRFormat.Controls.Add(Me.chkRemoveBin)
        Me.gprMSRFormat.Controls.Add(Me.chkRemoveEndSen)
        Me.gprMSRFormat.Controls.Add(Me.chkRemoveLeadingSen)
        Me.gprMSRFormat.Controls.Add(Me.chkCR)
        Me.gprMSRFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gprMSRFormat.Location = New System.Drawing.Point(16, 174)
        Me.gprMSRFormat.Name = "gprMSRFormat"
        Me.gprMSRFormat.Size = New System.Drawing.Size(835, 351)
        Me.gprMSRFormat.TabIndex = 65
        Me.gprMSRFormat.Text = "MSR Data Formats"
        '
        'chkMsgSingle
        '
        Me.chkMsgSingle.Location = New System.Drawing.Point(6, 190)
        Me.chkMsgSingle.Name = "chkMsgSingle"
        Me.chkMsgSingle.Size = New System.Drawing.Size(153, 25)
        Me.chkMsgSingle.TabIndex = 57
        Me.chkMsgSingle.Text = "Card Data Msg Single"
        '
        'chkETX
        '
        Me.chkETX.Location = New System.Drawing.Point(6, 165)
        Me.chkETX.Name = "chkETX"
        Me.chkETX.Size = New System.Drawing.Size(72, 25)
        Me.chkETX.TabIndex = 56
        Me.chkETX.Text = "ETX"
        '
        'chkSTX
        '
        Me.chkSTX.Location = New System.Drawing.Point(6, 140)
        Me.chkSTX.Name = "chkSTX"
        Me.chkSTX.Size = New System.Drawing.Size(72, 25)
        Me.chkSTX.TabIndex = 55
        Me.chkSTX.Text = "STX"
        '
        'chkReadCardOnly
        '
        Me.chkReadCardOnly.Location = New System.Drawing.Point(7, 17)
        Me.chkReadCardOnly.Name = "chkReadCardOnly"
        Me.chkReadCardOnly.Size = New System.Drawing.Size(175, 22)
        Me.chkReadCardOnly.TabIndex = 54
        Me.chkReadCardOnly.Text = "ONLY Read Card Number"
        '
        'chkRemoveBin
        '
        Me.chkRemoveBin.Location = New System.Drawing.Point(7, 65)
        Me.chkRemoveBin.Name = "chkRemoveBin"
        Me.chkRemoveBin.Size = New System.Drawing.Size(124, 22)
        Me.chkRemoveBin.TabIndex = 53
        Me.chkRemoveBin.Text = "Remove BIN"
        '
        'chkRemoveEndSen
        '
        Me.chkRemoveEndSen.Location = New System.Drawing.Point(6, 115)
        Me.chkRemoveEndSen.Name = "chkRemoveEndSen"
        Me.chkRemoveEndSen.Size = New System.Drawing.Size(176, 22)
        Me.chkRemoveEndSen.TabIndex = 52
        Me.chkRemoveEndSen.Text = "Remove End Sentinels"
        '
        'chkRemoveLeadingSen
        '
        Me.chkRemoveLeadingSen.Location = New System.Drawing.Point(6, 90)
        Me.chkRemoveLeadingSen.Name = "chkRemoveLeadingSen"
        Me.chkRemoveLeadingSen.Size = New System.Drawing.Size(176, 22)
        Me.chkRemoveLeadingSen.TabIndex = 51
        Me.chkRemoveLeadingSen.Text = "Remove Leading Sentinels"
        '
        'chkCR
        '
        Me.chkCR.Location = New System.Drawing.Point(7, 39)
        Me.chkCR.Name = "chkCR"
        Me.chkCR.Size = New System.Drawing.Size(72, 25)
        Me.chkCR.TabIndex = 50
        Me.chkCR.Text = "<CR>"
        '
        'grpMSRFieldSelection
        '
        Me.grpMSRFieldSelection.Controls.Add(Me.chkTrack3)
        Me.grpMSRFieldSelection.Controls.Add(Me.chkTrack2)
        Me.grpMSRFieldSelection.Controls.Add(Me.chkTrack1)
        Me.grpMSRFieldSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMSRFieldSelection.Location = New System.Drawing.Point(16, 69)
        Me.grpMSRFieldSelection.Name = "grpMSRFieldSelection"
        Me.grpMSRFieldSelection.Size = New System.Drawing.Size(835, 95)
        Me.grpMSRFieldSelection.TabIndex = 64
        Me.grpMSRFieldSelection.Text = "MSR Data Selections"
        '
        'chkTrack3
        '
        Me.chkTrack3.Location = New System.Drawing.Point(7, 62)
        Me.chkTrack3.Name = "chkTrack3"
        Me.chkTrack3.Size = New System.Drawing.Size(72, 22)
        Me.chkTrack3.TabIndex = 52
        Me.chkTrack3.Text = "Track 3"
        '
        'chkTrack2
        '
        Me.chkTrack2.Location = New System.Drawing.Point(7, 39)
        Me.chkTrack2.Name = "chkTrack2"
        Me.chkTrack2.Size = New System.Drawing.Size(72, 22)
        Me.chkTrack2.TabIndex = 51
        Me.chkTrack2.Text = "Track 2"
        '
        'chkTrack1
        '
        Me.chkTrack1.Location = New System.Drawing.Point(7, 16)
        Me.chkTrack1.Name = "chkTrack1"
        Me.chkTrack1.Size = New System.Drawing.Size(72, 25)
        Me.chkTrack1.TabIndex = 50
        Me.chkTrack1.Text = "Track 1"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.UltraGroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(862, 544)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TimeOut Settings"
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel11)
        Me.UltraGroupBox1.Controls.Add(Me.txtMSRTimeOut)
        Me.UltraGroupBox1.Controls.Add(Me.txtCheckTimeOut)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel10)
        Me.UltraGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGroupBox1.Location = New System.Drawing.Point(16, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(830, 87)
        Me.UltraGroupBox1.TabIndex = 80
        Me.UltraGroupBox1.Text = "TimeOut Settings"
        '
        'UltraLabel12
        '
        Me.UltraLabel12.Location = New System.Drawing.Point(266, 52)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(83, 23)
        Me.UltraLabel12.TabIndex = 56
        Me.UltraLabel12.Text = "milliseconds"
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(266, 23)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(83, 23)
        Me.UltraLabel11.TabIndex = 55
        Me.UltraLabel11.Text = "milliseconds"
        '
        'txtMSRTimeOut
        '
        Me.txtMSRTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMSRTimeOut.Location = New System.Drawing.Point(162, 19)
        Me.txtMSRTimeOut.Multiline = False
        Me.txtMSRTimeOut.Name = "txtMSRTimeOut"
        Me.txtMSRTimeOut.Size = New System.Drawing.Size(98, 27)
        Me.txtMSRTimeOut.TabIndex = 54
        Me.txtMSRTimeOut.Text = ""
        '
        'txtCheckTimeOut
        '
        Me.txtCheckTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheckTimeOut.Location = New System.Drawing.Point(162, 50)
        Me.txtCheckTimeOut.Multiline = False
        Me.txtCheckTimeOut.Name = "txtCheckTimeOut"
        Me.txtCheckTimeOut.Size = New System.Drawing.Size(98, 27)
        Me.txtCheckTimeOut.TabIndex = 53
        Me.txtCheckTimeOut.Text = ""
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(15, 23)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(141, 23)
        Me.UltraLabel4.TabIndex = 52
        Me.UltraLabel4.Text = "MSR Reading TimeOut"
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Location = New System.Drawing.Point(15, 52)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(141, 23)
        Me.UltraLabel10.TabIndex = 0
        Me.UltraLabel10.Text = "Check Reading TimeOut"
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(748, 583)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(117, 44)
        Me.btnExit.TabIndex = 63
        Me.btnExit.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(626, 583)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(117, 44)
        Me.btnSave.TabIndex = 67
        Me.btnSave.Text = "Save"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Please select folder where you want to stored Scanned Images"
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowserDialog1.SelectedPath = "C:\"
        '
        'lblResult
        '
        Appearance2.ForeColor = System.Drawing.Color.SeaGreen
        Me.lblResult.Appearance = Appearance2
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.Location = New System.Drawing.Point(3, 597)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(295, 27)
        Me.lblResult.TabIndex = 87
        '
        'UltraCheckEditor1
        '
        Me.UltraCheckEditor1.Location = New System.Drawing.Point(488, 20)
        Me.UltraCheckEditor1.Name = "UltraCheckEditor1"
        Me.UltraCheckEditor1.Size = New System.Drawing.Size(81, 25)
        Me.UltraCheckEditor1.TabIndex = 55
        Me.UltraCheckEditor1.Text = "Add Time"
        '
        'UltraCheckEditor2
        '
        Me.UltraCheckEditor2.Location = New System.Drawing.Point(488, 51)
        Me.UltraCheckEditor2.Name = "UltraCheckEditor2"
        Me.UltraCheckEditor2.Size = New System.Drawing.Size(81, 25)
        Me.UltraCheckEditor2.TabIndex = 54
        Me.UltraCheckEditor2.Text = "Add Date"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(53, 53)
        Me.RichTextBox1.Multiline = False
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(380, 27)
        Me.RichTextBox1.TabIndex = 53
        Me.RichTextBox1.Text = ""
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 54)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(41, 23)
        Me.UltraLabel1.TabIndex = 52
        Me.UltraLabel1.Text = "Name"
        '
        'UltraButton1
        '
        Me.UltraButton1.Location = New System.Drawing.Point(439, 21)
        Me.UltraButton1.Name = "UltraButton1"
        Me.UltraButton1.Size = New System.Drawing.Size(28, 27)
        Me.UltraButton1.TabIndex = 51
        Me.UltraButton1.Text = "..."
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(53, 21)
        Me.RichTextBox2.Multiline = False
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(380, 27)
        Me.RichTextBox2.TabIndex = 50
        Me.RichTextBox2.Text = ""
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(12, 23)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(31, 23)
        Me.UltraLabel3.TabIndex = 0
        Me.UltraLabel3.Text = "Path"
        '
        'radSuffixFinal
        '
        Me.radSuffixFinal.AutoSize = True
        Me.radSuffixFinal.Checked = True
        Me.radSuffixFinal.Location = New System.Drawing.Point(57, 2)
        Me.radSuffixFinal.Name = "radSuffixFinal"
        Me.radSuffixFinal.Size = New System.Drawing.Size(51, 17)
        Me.radSuffixFinal.TabIndex = 20
        Me.radSuffixFinal.TabStop = True
        Me.radSuffixFinal.Text = "Suffix"
        Me.radSuffixFinal.UseVisualStyleBackColor = True
        '
        'radPrefixFinal
        '
        Me.radPrefixFinal.AutoSize = True
        Me.radPrefixFinal.Location = New System.Drawing.Point(6, 2)
        Me.radPrefixFinal.Name = "radPrefixFinal"
        Me.radPrefixFinal.Size = New System.Drawing.Size(51, 17)
        Me.radPrefixFinal.TabIndex = 19
        Me.radPrefixFinal.Text = "Prefix"
        Me.radPrefixFinal.UseVisualStyleBackColor = True
        '
        'grpFinalPreSuf
        '
        Me.grpFinalPreSuf.Controls.Add(Me.radPrefixFinal)
        Me.grpFinalPreSuf.Controls.Add(Me.radSuffixFinal)
        Me.grpFinalPreSuf.Location = New System.Drawing.Point(150, 188)
        Me.grpFinalPreSuf.Name = "grpFinalPreSuf"
        Me.grpFinalPreSuf.Size = New System.Drawing.Size(112, 23)
        Me.grpFinalPreSuf.TabIndex = 88
        Me.grpFinalPreSuf.Visible = False
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(870, 635)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TelsaLio ImageSafe Configuration Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.grpAsciiTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAsciiTable.ResumeLayout(False)
        CType(Me.grpBuiltInSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBuiltInSetting.ResumeLayout(False)
        CType(Me.grpFieldSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFieldSelection.ResumeLayout(False)
        CType(Me.grpDelimeter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDelimeter.ResumeLayout(False)
        Me.grpDelimeter.PerformLayout()
        CType(Me.txtDelimeter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpPredefinedFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPredefinedFormat.ResumeLayout(False)
        CType(Me.grpImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImage.ResumeLayout(False)
        CType(Me.grpAccNoPreSuf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccNoPreSuf.ResumeLayout(False)
        Me.grpAccNoPreSuf.PerformLayout()
        CType(Me.grpBSBPreSuf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBSBPreSuf.ResumeLayout(False)
        Me.grpBSBPreSuf.PerformLayout()
        CType(Me.grpCheqNoPreSuf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCheqNoPreSuf.ResumeLayout(False)
        Me.grpCheqNoPreSuf.PerformLayout()
        CType(Me.grpFieldSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFieldSettings.ResumeLayout(False)
        Me.grpFieldSettings.PerformLayout()
        CType(Me.txtFormatsBetweenSplits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSplitChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOldChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.txtFillChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFillLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grpPredefinedMSRFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPredefinedMSRFormat.ResumeLayout(False)
        CType(Me.gprMSRFormat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gprMSRFormat.ResumeLayout(False)
        CType(Me.grpMSRFieldSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMSRFieldSelection.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.grpFinalPreSuf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFinalPreSuf.ResumeLayout(False)
        Me.grpFinalPreSuf.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
