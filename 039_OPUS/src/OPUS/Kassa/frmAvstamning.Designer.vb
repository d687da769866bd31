Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvstämning))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSpara = New OPUS.UI.General.OpusButton()
        Me.cmdAvbryt = New OPUS.UI.General.OpusButton()
        Me.cmdSparaSkriv = New OPUS.UI.General.OpusButton()
        Me.txtCostCenter = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cmdStäng = New OPUS.UI.General.OpusButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.lblMaxNumOfChar = New OPUS.UI.General.OpusLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblChange = New System.Windows.Forms.Label()
        Me.txtChange = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblOtherIncome = New System.Windows.Forms.Label()
        Me.txtOvriga = New OPUS.UI.General.OpusTextBox()
        Me.lblIngåendeSaldo = New System.Windows.Forms.Label()
        Me.lblInbetEvlevan = New System.Windows.Forms.Label()
        Me.lblUtbetEvlevan = New System.Windows.Forms.Label()
        Me.lblUtgående = New System.Windows.Forms.Label()
        Me.lblInbetCentralt = New System.Windows.Forms.Label()
        Me.lblUtgåendeSaldo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblKassadiff = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblInbetOpus = New System.Windows.Forms.Label()
        Me.lblUtfortAv = New System.Windows.Forms.Label()
        Me.lblKortOpus = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblOpptaltKasse = New System.Windows.Forms.Label()
        Me.fraBetalsätt = New System.Windows.Forms.GroupBox()
        Me.optBankgiro = New System.Windows.Forms.RadioButton()
        Me.optPostgiro = New System.Windows.Forms.RadioButton()
        Me.optCashkort = New System.Windows.Forms.RadioButton()
        Me.optBetalkort = New System.Windows.Forms.RadioButton()
        Me.optKontant = New System.Windows.Forms.RadioButton()
        Me.txtIngåendeSaldo = New System.Windows.Forms.TextBox()
        Me.txtInbetOpus = New System.Windows.Forms.TextBox()
        Me.txtInbetEko = New System.Windows.Forms.TextBox()
        Me.txtUtbetEko = New System.Windows.Forms.TextBox()
        Me.txtBehållning = New System.Windows.Forms.TextBox()
        Me.txtInbetCentralt = New System.Windows.Forms.TextBox()
        Me.txtUtgåendeSaldo = New System.Windows.Forms.TextBox()
        Me.txtDifferens = New System.Windows.Forms.TextBox()
        Me.txtAvstDatum = New System.Windows.Forms.TextBox()
        Me.txtUtfortAv = New System.Windows.Forms.TextBox()
        Me.txtKortOpus = New System.Windows.Forms.TextBox()
        Me.txtOpptaltKasse = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.lblCostCenter = New System.Windows.Forms.Label()
        Me.SSDateComboTom = New OPUS.UI.General.OpusDateTimePickerNullable()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.fraBetalsätt.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSpara
        '
        Me.cmdSpara.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSpara.BackColor = System.Drawing.Color.Transparent
        Me.cmdSpara.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpara.DockingControl = Nothing
        Me.cmdSpara.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpara.Location = New System.Drawing.Point(310, 586)
        Me.cmdSpara.Name = "cmdSpara"
        Me.cmdSpara.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpara.Size = New System.Drawing.Size(73, 25)
        Me.cmdSpara.TabIndex = 37
        Me.cmdSpara.Text = "&Spara"
        Me.cmdSpara.UseVisualStyleBackColor = False
        '
        'cmdAvbryt
        '
        Me.cmdAvbryt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAvbryt.BackColor = System.Drawing.Color.Transparent
        Me.cmdAvbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAvbryt.DockingControl = Nothing
        Me.cmdAvbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAvbryt.Location = New System.Drawing.Point(495, 586)
        Me.cmdAvbryt.Name = "cmdAvbryt"
        Me.cmdAvbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAvbryt.Size = New System.Drawing.Size(73, 25)
        Me.cmdAvbryt.TabIndex = 13
        Me.cmdAvbryt.Text = "&Avbryt"
        Me.cmdAvbryt.UseVisualStyleBackColor = False
        '
        'cmdSparaSkriv
        '
        Me.cmdSparaSkriv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSparaSkriv.BackColor = System.Drawing.Color.Transparent
        Me.cmdSparaSkriv.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSparaSkriv.DockingControl = Nothing
        Me.cmdSparaSkriv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSparaSkriv.Location = New System.Drawing.Point(389, 586)
        Me.cmdSparaSkriv.Name = "cmdSparaSkriv"
        Me.cmdSparaSkriv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSparaSkriv.Size = New System.Drawing.Size(100, 25)
        Me.cmdSparaSkriv.TabIndex = 12
        Me.cmdSparaSkriv.Text = "S&para"
        Me.cmdSparaSkriv.UseVisualStyleBackColor = False
        '
        'txtCostCenter
        '
        Me.txtCostCenter.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtCostCenter, True)
        Me.txtCostCenter.BackColor = System.Drawing.SystemColors.Window
        Me.txtCostCenter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCostCenter.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtCostCenter, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtCostCenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCostCenter.Location = New System.Drawing.Point(96, 12)
        Me.txtCostCenter.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtCostCenter, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCostCenter, 0)
        Me.txtCostCenter.Name = "txtCostCenter"
        Me.txtCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostCenter.Size = New System.Drawing.Size(81, 20)
        Me.txtCostCenter.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtName, True)
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtName, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(236, 12)
        Me.txtName.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtName, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(189, 20)
        Me.txtName.TabIndex = 3
        '
        'cmdStäng
        '
        Me.cmdStäng.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStäng.BackColor = System.Drawing.Color.Transparent
        Me.cmdStäng.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStäng.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdStäng.DockingControl = Nothing
        Me.cmdStäng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStäng.Location = New System.Drawing.Point(574, 586)
        Me.cmdStäng.Name = "cmdStäng"
        Me.cmdStäng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStäng.Size = New System.Drawing.Size(73, 25)
        Me.cmdStäng.TabIndex = 14
        Me.cmdStäng.Text = "S&täng"
        Me.cmdStäng.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(24, 49)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(616, 525)
        Me.SSTab1.TabIndex = 15
        Me.SSTab1.TabStop = False
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.lblMaxNumOfChar)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label4)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblChange)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtChange)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtComment)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblComment)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblOtherIncome)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtOvriga)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblIngåendeSaldo)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblInbetEvlevan)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblUtbetEvlevan)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblUtgående)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblInbetCentralt)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblUtgåendeSaldo)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label5)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblKassadiff)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label8)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblInbetOpus)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblUtfortAv)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblKortOpus)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label6)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblOpptaltKasse)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraBetalsätt)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtIngåendeSaldo)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtInbetOpus)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtInbetEko)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtUtbetEko)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtBehållning)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtInbetCentralt)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtUtgåendeSaldo)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtDifferens)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtAvstDatum)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtUtfortAv)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtKortOpus)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtOpptaltKasse)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(608, 499)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Avstämning av likvidkonton"
        '
        'lblMaxNumOfChar
        '
        Me.lblMaxNumOfChar.AutoSize = True
        Me.lblMaxNumOfChar.BorderColor = System.Drawing.Color.Black
        Me.lblMaxNumOfChar.BorderWidth = 1
        Me.lblMaxNumOfChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxNumOfChar.Location = New System.Drawing.Point(486, 449)
        Me.lblMaxNumOfChar.Name = "lblMaxNumOfChar"
        Me.lblMaxNumOfChar.Size = New System.Drawing.Size(80, 12)
        Me.lblMaxNumOfChar.TabIndex = 54
        Me.lblMaxNumOfChar.Text = "Max. num of char:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(329, 317)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(9, 17)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "-"
        '
        'lblChange
        '
        Me.lblChange.BackColor = System.Drawing.SystemColors.Control
        Me.lblChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChange.Location = New System.Drawing.Point(173, 317)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChange.Size = New System.Drawing.Size(161, 16)
        Me.lblChange.TabIndex = 51
        Me.lblChange.Text = "Växelkassa"
        '
        'txtChange
        '
        Me.txtChange.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtChange, True)
        Me.txtChange.BackColor = System.Drawing.SystemColors.Window
        Me.txtChange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChange.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtChange, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtChange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChange.Location = New System.Drawing.Point(342, 314)
        Me.txtChange.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtChange, 0)
        Me.ErrorProvider.SetMinSize(Me.txtChange, 0)
        Me.txtChange.Name = "txtChange"
        Me.txtChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChange.Size = New System.Drawing.Size(121, 20)
        Me.txtChange.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(172, 373)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 2)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(174, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 1)
        Me.Label2.TabIndex = 49
        '
        'txtComment
        '
        Me.txtComment.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtComment, True)
        Me.txtComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtComment, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtComment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComment.Location = New System.Drawing.Point(340, 449)
        Me.txtComment.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtComment, 0)
        Me.ErrorProvider.SetMinSize(Me.txtComment, 0)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComment.Size = New System.Drawing.Size(140, 40)
        Me.txtComment.TabIndex = 47
        Me.txtComment.Visible = False
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.SystemColors.Control
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComment.Location = New System.Drawing.Point(149, 449)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(162, 17)
        Me.lblComment.TabIndex = 46
        Me.lblComment.Text = "Kommentar till differens"
        Me.lblComment.Visible = False
        '
        'lblOtherIncome
        '
        Me.lblOtherIncome.BackColor = System.Drawing.SystemColors.Control
        Me.lblOtherIncome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOtherIncome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherIncome.Location = New System.Drawing.Point(172, 162)
        Me.lblOtherIncome.Name = "lblOtherIncome"
        Me.lblOtherIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOtherIncome.Size = New System.Drawing.Size(113, 16)
        Me.lblOtherIncome.TabIndex = 45
        Me.lblOtherIncome.Text = "Övriga intäkter"
        '
        'txtOvriga
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtOvriga, True)
        Me.txtOvriga.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtOvriga, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtOvriga.Location = New System.Drawing.Point(340, 159)
        Me.ErrorProvider.SetMaxSize(Me.txtOvriga, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOvriga, 0)
        Me.txtOvriga.Name = "txtOvriga"
        Me.txtOvriga.Size = New System.Drawing.Size(121, 20)
        Me.txtOvriga.TabIndex = 44
        '
        'lblIngåendeSaldo
        '
        Me.lblIngåendeSaldo.BackColor = System.Drawing.SystemColors.Control
        Me.lblIngåendeSaldo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIngåendeSaldo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIngåendeSaldo.Location = New System.Drawing.Point(172, 50)
        Me.lblIngåendeSaldo.Name = "lblIngåendeSaldo"
        Me.lblIngåendeSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIngåendeSaldo.Size = New System.Drawing.Size(113, 21)
        Me.lblIngåendeSaldo.TabIndex = 22
        Me.lblIngåendeSaldo.Text = "Inngående saldo"
        '
        'lblInbetEvlevan
        '
        Me.lblInbetEvlevan.BackColor = System.Drawing.SystemColors.Control
        Me.lblInbetEvlevan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInbetEvlevan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInbetEvlevan.Location = New System.Drawing.Point(172, 134)
        Me.lblInbetEvlevan.Name = "lblInbetEvlevan"
        Me.lblInbetEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInbetEvlevan.Size = New System.Drawing.Size(113, 16)
        Me.lblInbetEvlevan.TabIndex = 26
        Me.lblInbetEvlevan.Text = "Innkjøp"
        '
        'lblUtbetEvlevan
        '
        Me.lblUtbetEvlevan.BackColor = System.Drawing.SystemColors.Control
        Me.lblUtbetEvlevan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtbetEvlevan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtbetEvlevan.Location = New System.Drawing.Point(172, 190)
        Me.lblUtbetEvlevan.Name = "lblUtbetEvlevan"
        Me.lblUtbetEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtbetEvlevan.Size = New System.Drawing.Size(161, 16)
        Me.lblUtbetEvlevan.TabIndex = 28
        Me.lblUtbetEvlevan.Text = "Innskudd/Uttak"
        '
        'lblUtgående
        '
        Me.lblUtgående.BackColor = System.Drawing.SystemColors.Control
        Me.lblUtgående.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtgående.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtgående.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtgående.Location = New System.Drawing.Point(174, 221)
        Me.lblUtgående.Name = "lblUtgående"
        Me.lblUtgående.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtgående.Size = New System.Drawing.Size(161, 21)
        Me.lblUtgående.TabIndex = 30
        Me.lblUtgående.Text = "Beregnet Kassebeholdning"
        '
        'lblInbetCentralt
        '
        Me.lblInbetCentralt.BackColor = System.Drawing.SystemColors.Control
        Me.lblInbetCentralt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInbetCentralt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInbetCentralt.Location = New System.Drawing.Point(172, 346)
        Me.lblInbetCentralt.Name = "lblInbetCentralt"
        Me.lblInbetCentralt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInbetCentralt.Size = New System.Drawing.Size(161, 26)
        Me.lblInbetCentralt.TabIndex = 9
        Me.lblInbetCentralt.Text = "Innskudd bank"
        '
        'lblUtgåendeSaldo
        '
        Me.lblUtgåendeSaldo.BackColor = System.Drawing.SystemColors.Control
        Me.lblUtgåendeSaldo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtgåendeSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtgåendeSaldo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtgåendeSaldo.Location = New System.Drawing.Point(172, 382)
        Me.lblUtgåendeSaldo.Name = "lblUtgåendeSaldo"
        Me.lblUtgåendeSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtgåendeSaldo.Size = New System.Drawing.Size(113, 17)
        Me.lblUtgåendeSaldo.TabIndex = 33
        Me.lblUtgåendeSaldo.Text = "Utgående saldo"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(331, 221)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(9, 17)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "="
        '
        'lblKassadiff
        '
        Me.lblKassadiff.BackColor = System.Drawing.SystemColors.Control
        Me.lblKassadiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKassadiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKassadiff.Location = New System.Drawing.Point(172, 285)
        Me.lblKassadiff.Name = "lblKassadiff"
        Me.lblKassadiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKassadiff.Size = New System.Drawing.Size(113, 17)
        Me.lblKassadiff.TabIndex = 6
        Me.lblKassadiff.Text = "Differanse"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(172, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(161, 13)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Senaste avstämningsdatum"
        '
        'lblInbetOpus
        '
        Me.lblInbetOpus.BackColor = System.Drawing.SystemColors.Control
        Me.lblInbetOpus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInbetOpus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInbetOpus.Location = New System.Drawing.Point(172, 75)
        Me.lblInbetOpus.Name = "lblInbetOpus"
        Me.lblInbetOpus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInbetOpus.Size = New System.Drawing.Size(134, 27)
        Me.lblInbetOpus.TabIndex = 24
        Me.lblInbetOpus.Text = "Kontant-/kortbevegelse fra omsetningsskjema"
        '
        'lblUtfortAv
        '
        Me.lblUtfortAv.BackColor = System.Drawing.SystemColors.Control
        Me.lblUtfortAv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtfortAv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtfortAv.Location = New System.Drawing.Point(172, 408)
        Me.lblUtfortAv.Name = "lblUtfortAv"
        Me.lblUtfortAv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtfortAv.Size = New System.Drawing.Size(71, 21)
        Me.lblUtfortAv.TabIndex = 38
        Me.lblUtfortAv.Text = "Utført av:"
        Me.lblUtfortAv.Visible = False
        '
        'lblKortOpus
        '
        Me.lblKortOpus.BackColor = System.Drawing.SystemColors.Control
        Me.lblKortOpus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKortOpus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKortOpus.Location = New System.Drawing.Point(172, 103)
        Me.lblKortOpus.Name = "lblKortOpus"
        Me.lblKortOpus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKortOpus.Size = New System.Drawing.Size(136, 26)
        Me.lblKortOpus.TabIndex = 40
        Me.lblKortOpus.Text = "Avgår Betalkort (från oms.schemat/via intäkter)"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(329, 382)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(9, 17)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "="
        '
        'lblOpptaltKasse
        '
        Me.lblOpptaltKasse.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpptaltKasse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpptaltKasse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpptaltKasse.Location = New System.Drawing.Point(174, 252)
        Me.lblOpptaltKasse.Name = "lblOpptaltKasse"
        Me.lblOpptaltKasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpptaltKasse.Size = New System.Drawing.Size(151, 26)
        Me.lblOpptaltKasse.TabIndex = 42
        Me.lblOpptaltKasse.Text = "Opptalt kassebeholdning"
        '
        'fraBetalsätt
        '
        Me.fraBetalsätt.BackColor = System.Drawing.SystemColors.Control
        Me.fraBetalsätt.Controls.Add(Me.optBankgiro)
        Me.fraBetalsätt.Controls.Add(Me.optPostgiro)
        Me.fraBetalsätt.Controls.Add(Me.optCashkort)
        Me.fraBetalsätt.Controls.Add(Me.optBetalkort)
        Me.fraBetalsätt.Controls.Add(Me.optKontant)
        Me.fraBetalsätt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBetalsätt.Location = New System.Drawing.Point(9, 395)
        Me.fraBetalsätt.Name = "fraBetalsätt"
        Me.fraBetalsätt.Padding = New System.Windows.Forms.Padding(0)
        Me.fraBetalsätt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBetalsätt.Size = New System.Drawing.Size(87, 53)
        Me.fraBetalsätt.TabIndex = 16
        Me.fraBetalsätt.TabStop = False
        Me.fraBetalsätt.Text = "Betalsätt"
        Me.fraBetalsätt.Visible = False
        '
        'optBankgiro
        '
        Me.optBankgiro.BackColor = System.Drawing.SystemColors.Control
        Me.optBankgiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBankgiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBankgiro.Location = New System.Drawing.Point(376, 24)
        Me.optBankgiro.Name = "optBankgiro"
        Me.optBankgiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBankgiro.Size = New System.Drawing.Size(65, 17)
        Me.optBankgiro.TabIndex = 21
        Me.optBankgiro.TabStop = True
        Me.optBankgiro.Text = "Bankgiro"
        Me.optBankgiro.UseVisualStyleBackColor = False
        '
        'optPostgiro
        '
        Me.optPostgiro.BackColor = System.Drawing.SystemColors.Control
        Me.optPostgiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPostgiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPostgiro.Location = New System.Drawing.Point(286, 24)
        Me.optPostgiro.Name = "optPostgiro"
        Me.optPostgiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPostgiro.Size = New System.Drawing.Size(61, 17)
        Me.optPostgiro.TabIndex = 20
        Me.optPostgiro.TabStop = True
        Me.optPostgiro.Text = "Postgiro"
        Me.optPostgiro.UseVisualStyleBackColor = False
        '
        'optCashkort
        '
        Me.optCashkort.BackColor = System.Drawing.SystemColors.Control
        Me.optCashkort.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCashkort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCashkort.Location = New System.Drawing.Point(196, 24)
        Me.optCashkort.Name = "optCashkort"
        Me.optCashkort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCashkort.Size = New System.Drawing.Size(65, 17)
        Me.optCashkort.TabIndex = 19
        Me.optCashkort.TabStop = True
        Me.optCashkort.Text = "Cashkort"
        Me.optCashkort.UseVisualStyleBackColor = False
        '
        'optBetalkort
        '
        Me.optBetalkort.BackColor = System.Drawing.SystemColors.Control
        Me.optBetalkort.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBetalkort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBetalkort.Location = New System.Drawing.Point(106, 24)
        Me.optBetalkort.Name = "optBetalkort"
        Me.optBetalkort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBetalkort.Size = New System.Drawing.Size(65, 17)
        Me.optBetalkort.TabIndex = 18
        Me.optBetalkort.TabStop = True
        Me.optBetalkort.Text = "Betalkort"
        Me.optBetalkort.UseVisualStyleBackColor = False
        '
        'optKontant
        '
        Me.optKontant.BackColor = System.Drawing.SystemColors.Control
        Me.optKontant.Checked = True
        Me.optKontant.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKontant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKontant.Location = New System.Drawing.Point(-27, 52)
        Me.optKontant.Name = "optKontant"
        Me.optKontant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKontant.Size = New System.Drawing.Size(61, 17)
        Me.optKontant.TabIndex = 17
        Me.optKontant.TabStop = True
        Me.optKontant.Text = "Kontant"
        Me.optKontant.UseVisualStyleBackColor = False
        '
        'txtIngåendeSaldo
        '
        Me.txtIngåendeSaldo.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtIngåendeSaldo, True)
        Me.txtIngåendeSaldo.BackColor = System.Drawing.SystemColors.Window
        Me.txtIngåendeSaldo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIngåendeSaldo.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtIngåendeSaldo, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtIngåendeSaldo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIngåendeSaldo.Location = New System.Drawing.Point(340, 47)
        Me.txtIngåendeSaldo.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtIngåendeSaldo, 0)
        Me.ErrorProvider.SetMinSize(Me.txtIngåendeSaldo, 0)
        Me.txtIngåendeSaldo.Name = "txtIngåendeSaldo"
        Me.txtIngåendeSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIngåendeSaldo.Size = New System.Drawing.Size(121, 20)
        Me.txtIngåendeSaldo.TabIndex = 23
        '
        'txtInbetOpus
        '
        Me.txtInbetOpus.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInbetOpus, True)
        Me.txtInbetOpus.BackColor = System.Drawing.SystemColors.Window
        Me.txtInbetOpus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInbetOpus.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtInbetOpus, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtInbetOpus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInbetOpus.Location = New System.Drawing.Point(340, 75)
        Me.txtInbetOpus.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInbetOpus, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInbetOpus, 0)
        Me.txtInbetOpus.Name = "txtInbetOpus"
        Me.txtInbetOpus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInbetOpus.Size = New System.Drawing.Size(121, 20)
        Me.txtInbetOpus.TabIndex = 25
        Me.txtInbetOpus.Text = "333"
        '
        'txtInbetEko
        '
        Me.txtInbetEko.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInbetEko, True)
        Me.txtInbetEko.BackColor = System.Drawing.SystemColors.Window
        Me.txtInbetEko.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInbetEko.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtInbetEko, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtInbetEko.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInbetEko.Location = New System.Drawing.Point(340, 131)
        Me.txtInbetEko.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInbetEko, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInbetEko, 0)
        Me.txtInbetEko.Name = "txtInbetEko"
        Me.txtInbetEko.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInbetEko.Size = New System.Drawing.Size(121, 20)
        Me.txtInbetEko.TabIndex = 27
        '
        'txtUtbetEko
        '
        Me.txtUtbetEko.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUtbetEko, True)
        Me.txtUtbetEko.BackColor = System.Drawing.SystemColors.Window
        Me.txtUtbetEko.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUtbetEko.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtUtbetEko, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtUtbetEko.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUtbetEko.Location = New System.Drawing.Point(340, 187)
        Me.txtUtbetEko.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUtbetEko, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUtbetEko, 0)
        Me.txtUtbetEko.Name = "txtUtbetEko"
        Me.txtUtbetEko.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtbetEko.Size = New System.Drawing.Size(121, 20)
        Me.txtUtbetEko.TabIndex = 29
        '
        'txtBehållning
        '
        Me.txtBehållning.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBehållning, True)
        Me.txtBehållning.BackColor = System.Drawing.SystemColors.Window
        Me.txtBehållning.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBehållning.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtBehållning, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtBehållning.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBehållning.Location = New System.Drawing.Point(342, 218)
        Me.txtBehållning.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBehållning, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBehållning, 0)
        Me.txtBehållning.Name = "txtBehållning"
        Me.txtBehållning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBehållning.Size = New System.Drawing.Size(121, 20)
        Me.txtBehållning.TabIndex = 32
        '
        'txtInbetCentralt
        '
        Me.txtInbetCentralt.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInbetCentralt, True)
        Me.txtInbetCentralt.BackColor = System.Drawing.SystemColors.Window
        Me.txtInbetCentralt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtInbetCentralt, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtInbetCentralt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInbetCentralt.Location = New System.Drawing.Point(342, 343)
        Me.txtInbetCentralt.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInbetCentralt, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInbetCentralt, 0)
        Me.txtInbetCentralt.Name = "txtInbetCentralt"
        Me.txtInbetCentralt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInbetCentralt.Size = New System.Drawing.Size(121, 20)
        Me.txtInbetCentralt.TabIndex = 10
        Me.txtInbetCentralt.Text = "0,00"
        '
        'txtUtgåendeSaldo
        '
        Me.txtUtgåendeSaldo.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUtgåendeSaldo, True)
        Me.txtUtgåendeSaldo.BackColor = System.Drawing.SystemColors.Window
        Me.txtUtgåendeSaldo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUtgåendeSaldo.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtUtgåendeSaldo, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtUtgåendeSaldo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUtgåendeSaldo.Location = New System.Drawing.Point(340, 379)
        Me.txtUtgåendeSaldo.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUtgåendeSaldo, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUtgåendeSaldo, 0)
        Me.txtUtgåendeSaldo.Name = "txtUtgåendeSaldo"
        Me.txtUtgåendeSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtgåendeSaldo.Size = New System.Drawing.Size(121, 20)
        Me.txtUtgåendeSaldo.TabIndex = 34
        '
        'txtDifferens
        '
        Me.txtDifferens.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDifferens, True)
        Me.txtDifferens.BackColor = System.Drawing.SystemColors.Window
        Me.txtDifferens.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDifferens.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtDifferens, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtDifferens.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDifferens.Location = New System.Drawing.Point(342, 282)
        Me.txtDifferens.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDifferens, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDifferens, 0)
        Me.txtDifferens.Name = "txtDifferens"
        Me.txtDifferens.ReadOnly = True
        Me.txtDifferens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDifferens.Size = New System.Drawing.Size(121, 20)
        Me.txtDifferens.TabIndex = 7
        '
        'txtAvstDatum
        '
        Me.txtAvstDatum.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAvstDatum, True)
        Me.txtAvstDatum.BackColor = System.Drawing.SystemColors.Window
        Me.txtAvstDatum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAvstDatum.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtAvstDatum, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtAvstDatum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAvstDatum.Location = New System.Drawing.Point(340, 11)
        Me.txtAvstDatum.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtAvstDatum, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAvstDatum, 0)
        Me.txtAvstDatum.Name = "txtAvstDatum"
        Me.txtAvstDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAvstDatum.Size = New System.Drawing.Size(63, 20)
        Me.txtAvstDatum.TabIndex = 36
        '
        'txtUtfortAv
        '
        Me.txtUtfortAv.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUtfortAv, True)
        Me.txtUtfortAv.BackColor = System.Drawing.SystemColors.Window
        Me.txtUtfortAv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtUtfortAv, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtUtfortAv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUtfortAv.Location = New System.Drawing.Point(340, 405)
        Me.txtUtfortAv.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUtfortAv, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUtfortAv, 0)
        Me.txtUtfortAv.Name = "txtUtfortAv"
        Me.txtUtfortAv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtfortAv.Size = New System.Drawing.Size(121, 20)
        Me.txtUtfortAv.TabIndex = 11
        Me.txtUtfortAv.Visible = False
        '
        'txtKortOpus
        '
        Me.txtKortOpus.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKortOpus, True)
        Me.txtKortOpus.BackColor = System.Drawing.SystemColors.Window
        Me.txtKortOpus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKortOpus.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtKortOpus, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtKortOpus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKortOpus.Location = New System.Drawing.Point(340, 103)
        Me.txtKortOpus.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKortOpus, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKortOpus, 0)
        Me.txtKortOpus.Name = "txtKortOpus"
        Me.txtKortOpus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKortOpus.Size = New System.Drawing.Size(121, 20)
        Me.txtKortOpus.TabIndex = 39
        Me.txtKortOpus.Text = "222"
        '
        'txtOpptaltKasse
        '
        Me.txtOpptaltKasse.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOpptaltKasse, True)
        Me.txtOpptaltKasse.BackColor = System.Drawing.SystemColors.Window
        Me.txtOpptaltKasse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtOpptaltKasse, OPUS.UI.General.FieldType.TextBoxType)
        Me.txtOpptaltKasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOpptaltKasse.Location = New System.Drawing.Point(342, 249)
        Me.txtOpptaltKasse.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtOpptaltKasse, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOpptaltKasse, 0)
        Me.txtOpptaltKasse.Name = "txtOpptaltKasse"
        Me.txtOpptaltKasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpptaltKasse.Size = New System.Drawing.Size(122, 20)
        Me.txtOpptaltKasse.TabIndex = 8
        Me.txtOpptaltKasse.Text = "0,00"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(152, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(332, 397)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = " "
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(196, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Namn"
        '
        'lblDatum
        '
        Me.lblDatum.BackColor = System.Drawing.Color.Transparent
        Me.lblDatum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatum.Location = New System.Drawing.Point(464, 16)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatum.Size = New System.Drawing.Size(75, 13)
        Me.lblDatum.TabIndex = 4
        Me.lblDatum.Text = "T.o.m. datum"
        '
        'lblCostCenter
        '
        Me.lblCostCenter.BackColor = System.Drawing.Color.Transparent
        Me.lblCostCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCostCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCostCenter.Location = New System.Drawing.Point(4, 16)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCostCenter.Size = New System.Drawing.Size(85, 13)
        Me.lblCostCenter.TabIndex = 0
        Me.lblCostCenter.Text = "Kostnadsställe"
        Me.lblCostCenter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SSDateComboTom
        '
        Me.SSDateComboTom.CustomFormat = ""
        Me.SSDateComboTom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SSDateComboTom.Location = New System.Drawing.Point(539, 13)
        Me.SSDateComboTom.Name = "SSDateComboTom"
        Me.SSDateComboTom.Size = New System.Drawing.Size(97, 20)
        Me.SSDateComboTom.TabIndex = 38
        Me.SSDateComboTom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
        '
        'frmAvstämning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdStäng
        Me.ClientSize = New System.Drawing.Size(664, 612)
        Me.ControlBox = False
        Me.Controls.Add(Me.SSDateComboTom)
        Me.Controls.Add(Me.cmdSpara)
        Me.Controls.Add(Me.cmdAvbryt)
        Me.Controls.Add(Me.cmdSparaSkriv)
        Me.Controls.Add(Me.txtCostCenter)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdStäng)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-8, 23)
        Me.Name = "frmAvstämning"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avstämning"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        Me.fraBetalsätt.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
