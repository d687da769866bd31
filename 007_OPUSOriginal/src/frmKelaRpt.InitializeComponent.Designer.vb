Partial Class frmKelaRpt
    Inherits OPUS.UI.General.frmBase

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKelaRpt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboBeh = New OPUS.UI.General.OpusComboBox()
        Me.txtUSComp = New OPUS.UI.General.OpusTextBox()
        Me.chkPrintInSwedish = New OPUS.UI.General.OpusCheckBox()
        Me.chkPrint = New OPUS.UI.General.OpusCheckBox()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.txtSumCompensationMesures = New OPUS.UI.General.OpusTextBox()
        Me.txtVisitComp = New OPUS.UI.General.OpusTextBox()
        Me.txtSumCostMesures = New OPUS.UI.General.OpusTextBox()
        Me._txtExcess_0 = New OPUS.UI.General.OpusTextBox()
        Me._txtInsurenceSum_0 = New OPUS.UI.General.OpusTextBox()
        Me._txtTotalCost_0 = New OPUS.UI.General.OpusTextBox()
        Me._txtPersNumber_0 = New OPUS.UI.General.OpusTextBox()
        Me._chkTreatment_3 = New OPUS.UI.General.OpusCheckBox()
        Me.chkFrontvetaran = New OPUS.UI.General.OpusCheckBox()
        Me._chkTreatment_4 = New OPUS.UI.General.OpusCheckBox()
        Me._chkTreatment_6 = New OPUS.UI.General.OpusCheckBox()
        Me._txtPatName_0 = New OPUS.UI.General.OpusTextBox()
        Me.txtOtherInformation = New OPUS.UI.General.OpusTextBox()
        Me.txtUSOtherPlace = New OPUS.UI.General.OpusTextBox()
        Me.txtVisitCost = New OPUS.UI.General.OpusTextBox()
        Me.labelItsAbout = New OPUS.UI.General.OpusLabel()
        Me.txtUSCost = New OPUS.UI.General.OpusTextBox()
        Me._chkDivergent_3 = New OPUS.UI.General.OpusCheckBox()
        Me._chkDivergent_2 = New OPUS.UI.General.OpusCheckBox()
        Me._chkDivergent_1 = New OPUS.UI.General.OpusCheckBox()
        Me.lblProvider = New OPUS.UI.General.OpusLabel()
        Me._Label2_0 = New OPUS.UI.General.OpusLabel()
        Me.lblCompensation = New OPUS.UI.General.OpusLabel()
        Me._lblCost_1 = New OPUS.UI.General.OpusLabel()
        Me._Label1_7 = New OPUS.UI.General.OpusLabel()
        Me._lblExcess_0 = New OPUS.UI.General.OpusLabel()
        Me._lblInsurenceSum_0 = New OPUS.UI.General.OpusLabel()
        Me._lblTotalCost_0 = New OPUS.UI.General.OpusLabel()
        Me._lblPersNumber_0 = New OPUS.UI.General.OpusLabel()
        Me._lblName_0 = New OPUS.UI.General.OpusLabel()
        Me._Label1_5 = New OPUS.UI.General.OpusLabel()
        Me._lblUSOtherPlace_5 = New OPUS.UI.General.OpusLabel()
        Me._Label1_3 = New OPUS.UI.General.OpusLabel()
        Me._Label1_2 = New OPUS.UI.General.OpusLabel()
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.chkDivergent = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkItsAbout2 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkTreatment = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.lblCost = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblExcess = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblInsurenceSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPersNumber = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTotalCost = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblUSOtherPlace = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtExcess = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtInsurenceSum = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPatName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPersNumber = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTotalCost = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.OpusGroupBox1 = New OPUS.UI.General.OpusGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.RegisteredDateDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnTreatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TreatmentCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowTextDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToothNumberDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToothSurfaceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FeeAmountDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KelaFeeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PatientAmountDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValidationResultDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KelaInvoicedRowRowCollectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OpusRichTextBox1 = New OPUS.UI.General.OpusRichTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OpusPanel2 = New OPUS.UI.General.OpusPanel()
        Me.tblpYesNo = New System.Windows.Forms.TableLayoutPanel()
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel()
        Me.OpusLabel2 = New OPUS.UI.General.OpusLabel()
        Me.OpusLabel3 = New OPUS.UI.General.OpusLabel()
        Me.OpusLabel4 = New OPUS.UI.General.OpusLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkExamOncePerYear = New OPUS.UI.General.OpusCheckBox()
        Me.chkExamEveryOtherYear = New OPUS.UI.General.OpusCheckBox()
        Me.chkConfirmationDisesase = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDivergent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkItsAbout2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInsurenceSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPersNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUSOtherPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurenceSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OpusGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaInvoicedRowRowCollectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.OpusPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider
        '
        '
        'cboBeh
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBeh, True)
        Me.cboBeh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBeh, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.cboBeh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeh.IntegralHeight = False
        Me.cboBeh.Location = New System.Drawing.Point(578, 4)
        Me.ErrorProvider.SetMaxSize(Me.cboBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBeh, 0)
        Me.cboBeh.Name = "cboBeh"
        Me.cboBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeh.Size = New System.Drawing.Size(225, 22)
        Me.cboBeh.TabIndex = 41
        '
        'txtUSComp
        '
        Me.txtUSComp.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUSComp, True)
        Me.txtUSComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtUSComp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUSComp.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtUSComp, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtUSComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUSComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSComp.Location = New System.Drawing.Point(890, 55)
        Me.txtUSComp.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUSComp, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUSComp, 0)
        Me.txtUSComp.Name = "txtUSComp"
        Me.txtUSComp.ReadOnly = True
        Me.txtUSComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUSComp.Size = New System.Drawing.Size(75, 20)
        Me.txtUSComp.TabIndex = 40
        Me.txtUSComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintInSwedish
        '
        Me.chkPrintInSwedish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrintInSwedish.AutoSize = True
        Me.chkPrintInSwedish.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintInSwedish.DockingControl = Nothing
        Me.chkPrintInSwedish.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintInSwedish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintInSwedish.Location = New System.Drawing.Point(111, 8)
        Me.chkPrintInSwedish.Name = "chkPrintInSwedish"
        Me.chkPrintInSwedish.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintInSwedish.Size = New System.Drawing.Size(135, 18)
        Me.chkPrintInSwedish.TabIndex = 39
        Me.chkPrintInSwedish.Text = "Print report in swedish"
        '
        'chkPrint
        '
        Me.chkPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Checked = True
        Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrint.DockingControl = Nothing
        Me.chkPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(3, 8)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(102, 18)
        Me.chkPrint.TabIndex = 38
        Me.chkPrint.Text = "Skriv ut blankett"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(890, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(809, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtSumCompensationMesures
        '
        Me.txtSumCompensationMesures.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSumCompensationMesures, True)
        Me.txtSumCompensationMesures.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumCompensationMesures.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSumCompensationMesures.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtSumCompensationMesures, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtSumCompensationMesures.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSumCompensationMesures.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSumCompensationMesures.Location = New System.Drawing.Point(890, 3)
        Me.txtSumCompensationMesures.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSumCompensationMesures, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSumCompensationMesures, 0)
        Me.txtSumCompensationMesures.Name = "txtSumCompensationMesures"
        Me.txtSumCompensationMesures.ReadOnly = True
        Me.txtSumCompensationMesures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSumCompensationMesures.Size = New System.Drawing.Size(75, 20)
        Me.txtSumCompensationMesures.TabIndex = 37
        Me.txtSumCompensationMesures.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVisitComp
        '
        Me.txtVisitComp.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtVisitComp, True)
        Me.txtVisitComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitComp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisitComp.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtVisitComp, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtVisitComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtVisitComp.Location = New System.Drawing.Point(890, 29)
        Me.txtVisitComp.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtVisitComp, 0)
        Me.ErrorProvider.SetMinSize(Me.txtVisitComp, 0)
        Me.txtVisitComp.Name = "txtVisitComp"
        Me.txtVisitComp.ReadOnly = True
        Me.txtVisitComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisitComp.Size = New System.Drawing.Size(75, 20)
        Me.txtVisitComp.TabIndex = 7
        Me.txtVisitComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSumCostMesures
        '
        Me.txtSumCostMesures.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSumCostMesures, True)
        Me.txtSumCostMesures.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumCostMesures.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSumCostMesures.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtSumCostMesures, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtSumCostMesures.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSumCostMesures.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSumCostMesures.Location = New System.Drawing.Point(743, 3)
        Me.txtSumCostMesures.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSumCostMesures, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSumCostMesures, 0)
        Me.txtSumCostMesures.Name = "txtSumCostMesures"
        Me.txtSumCostMesures.ReadOnly = True
        Me.txtSumCostMesures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSumCostMesures.Size = New System.Drawing.Size(75, 20)
        Me.txtSumCostMesures.TabIndex = 33
        Me.txtSumCostMesures.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtExcess_0
        '
        Me._txtExcess_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtExcess_0, True)
        Me._txtExcess_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtExcess_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtExcess_0.Enabled = False
        Me.ErrorProvider.SetFieldType(Me._txtExcess_0, OPUS.UI.General.FieldType.OptionalTextBox)
        Me._txtExcess_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtExcess_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtExcess.SetIndex(Me._txtExcess_0, CType(0, Short))
        Me._txtExcess_0.Location = New System.Drawing.Point(890, 159)
        Me._txtExcess_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtExcess_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtExcess_0, 0)
        Me._txtExcess_0.Name = "_txtExcess_0"
        Me._txtExcess_0.ReadOnly = True
        Me._txtExcess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtExcess_0.Size = New System.Drawing.Size(75, 20)
        Me._txtExcess_0.TabIndex = 31
        Me._txtExcess_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtInsurenceSum_0
        '
        Me._txtInsurenceSum_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtInsurenceSum_0, True)
        Me._txtInsurenceSum_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtInsurenceSum_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtInsurenceSum_0.Enabled = False
        Me.ErrorProvider.SetFieldType(Me._txtInsurenceSum_0, OPUS.UI.General.FieldType.OptionalTextBox)
        Me._txtInsurenceSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtInsurenceSum_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtInsurenceSum.SetIndex(Me._txtInsurenceSum_0, CType(0, Short))
        Me._txtInsurenceSum_0.Location = New System.Drawing.Point(743, 123)
        Me._txtInsurenceSum_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtInsurenceSum_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtInsurenceSum_0, 0)
        Me._txtInsurenceSum_0.Name = "_txtInsurenceSum_0"
        Me._txtInsurenceSum_0.ReadOnly = True
        Me._txtInsurenceSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtInsurenceSum_0.Size = New System.Drawing.Size(75, 20)
        Me._txtInsurenceSum_0.TabIndex = 29
        Me._txtInsurenceSum_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTotalCost_0
        '
        Me._txtTotalCost_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTotalCost_0, True)
        Me._txtTotalCost_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTotalCost_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTotalCost_0.Enabled = False
        Me.ErrorProvider.SetFieldType(Me._txtTotalCost_0, OPUS.UI.General.FieldType.OptionalTextBox)
        Me._txtTotalCost_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTotalCost_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTotalCost.SetIndex(Me._txtTotalCost_0, CType(0, Short))
        Me._txtTotalCost_0.Location = New System.Drawing.Point(890, 123)
        Me._txtTotalCost_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtTotalCost_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTotalCost_0, 0)
        Me._txtTotalCost_0.Name = "_txtTotalCost_0"
        Me._txtTotalCost_0.ReadOnly = True
        Me._txtTotalCost_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTotalCost_0.Size = New System.Drawing.Size(75, 20)
        Me._txtTotalCost_0.TabIndex = 27
        Me._txtTotalCost_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPersNumber_0
        '
        Me._txtPersNumber_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPersNumber_0, True)
        Me._txtPersNumber_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtPersNumber_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPersNumber_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPersNumber_0.Enabled = False
        Me.ErrorProvider.SetFieldType(Me._txtPersNumber_0, OPUS.UI.General.FieldType.OptionalTextBox)
        Me._txtPersNumber_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPersNumber_0.ForeColor = System.Drawing.Color.Black
        Me.txtPersNumber.SetIndex(Me._txtPersNumber_0, CType(0, Short))
        Me._txtPersNumber_0.Location = New System.Drawing.Point(746, 18)
        Me._txtPersNumber_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPersNumber_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPersNumber_0, 0)
        Me._txtPersNumber_0.Name = "_txtPersNumber_0"
        Me._txtPersNumber_0.ReadOnly = True
        Me._txtPersNumber_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPersNumber_0.Size = New System.Drawing.Size(222, 20)
        Me._txtPersNumber_0.TabIndex = 25
        Me._txtPersNumber_0.TabStop = False
        '
        '_chkTreatment_3
        '
        Me._chkTreatment_3.AutoSize = True
        Me._chkTreatment_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatment_3.DockingControl = Nothing
        Me._chkTreatment_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatment_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkTreatment.SetIndex(Me._chkTreatment_3, CType(3, Short))
        Me._chkTreatment_3.Location = New System.Drawing.Point(492, 3)
        Me._chkTreatment_3.Name = "_chkTreatment_3"
        Me._chkTreatment_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatment_3.Size = New System.Drawing.Size(364, 17)
        Me._chkTreatment_3.TabIndex = 24
        Me._chkTreatment_3.TabStop = False
        Me._chkTreatment_3.Text = "Tandreglering (läkarutlåtanden och en kopia av profilanalysen bifogas)"
        '
        'chkFrontvetaran
        '
        Me.chkFrontvetaran.AutoSize = True
        Me.chkFrontvetaran.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFrontvetaran.DockingControl = Nothing
        Me.chkFrontvetaran.Enabled = False
        Me.chkFrontvetaran.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrontvetaran.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFrontvetaran.Location = New System.Drawing.Point(3, 3)
        Me.chkFrontvetaran.Name = "chkFrontvetaran"
        Me.chkFrontvetaran.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFrontvetaran.Size = New System.Drawing.Size(141, 17)
        Me.chkFrontvetaran.TabIndex = 23
        Me.chkFrontvetaran.TabStop = False
        Me.chkFrontvetaran.Text = "Frontvetaran / minröjare"
        '
        '_chkTreatment_4
        '
        Me._chkTreatment_4.AutoSize = True
        Me._chkTreatment_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatment_4.DockingControl = Nothing
        Me._chkTreatment_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatment_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkTreatment.SetIndex(Me._chkTreatment_4, CType(4, Short))
        Me._chkTreatment_4.Location = New System.Drawing.Point(492, 49)
        Me._chkTreatment_4.Name = "_chkTreatment_4"
        Me._chkTreatment_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatment_4.Size = New System.Drawing.Size(275, 18)
        Me._chkTreatment_4.TabIndex = 1
        Me._chkTreatment_4.Text = "Byte av tandvårdsmaterial (läkarutlåtanden bifogas)"
        '
        '_chkTreatment_6
        '
        Me._chkTreatment_6.AutoSize = True
        Me._chkTreatment_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatment_6.DockingControl = Nothing
        Me._chkTreatment_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatment_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkTreatment.SetIndex(Me._chkTreatment_6, CType(6, Short))
        Me._chkTreatment_6.Location = New System.Drawing.Point(492, 26)
        Me._chkTreatment_6.Name = "_chkTreatment_6"
        Me._chkTreatment_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatment_6.Size = New System.Drawing.Size(287, 17)
        Me._chkTreatment_6.TabIndex = 2
        Me._chkTreatment_6.Text = "Kod SCA02 i samband med andra åtgärder; motivering"
        '
        '_txtPatName_0
        '
        Me._txtPatName_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPatName_0, True)
        Me._txtPatName_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtPatName_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPatName_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPatName_0.Enabled = False
        Me.ErrorProvider.SetFieldType(Me._txtPatName_0, OPUS.UI.General.FieldType.OptionalTextBox)
        Me._txtPatName_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPatName_0.ForeColor = System.Drawing.Color.Black
        Me.txtPatName.SetIndex(Me._txtPatName_0, CType(0, Short))
        Me._txtPatName_0.Location = New System.Drawing.Point(6, 18)
        Me._txtPatName_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPatName_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPatName_0, 0)
        Me._txtPatName_0.Name = "_txtPatName_0"
        Me._txtPatName_0.ReadOnly = True
        Me._txtPatName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPatName_0.Size = New System.Drawing.Size(734, 20)
        Me._txtPatName_0.TabIndex = 21
        Me._txtPatName_0.TabStop = False
        '
        'txtOtherInformation
        '
        Me.txtOtherInformation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOtherInformation, True)
        Me.txtOtherInformation.BackColor = System.Drawing.SystemColors.Window
        Me.txtOtherInformation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider.SetFieldType(Me.txtOtherInformation, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtOtherInformation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherInformation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOtherInformation.Location = New System.Drawing.Point(143, 123)
        Me.txtOtherInformation.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtOtherInformation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOtherInformation, 0)
        Me.txtOtherInformation.Multiline = True
        Me.txtOtherInformation.Name = "txtOtherInformation"
        Me.txtOtherInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel1.SetRowSpan(Me.txtOtherInformation, 2)
        Me.txtOtherInformation.Size = New System.Drawing.Size(520, 113)
        Me.txtOtherInformation.TabIndex = 13
        '
        'txtUSOtherPlace
        '
        Me.txtUSOtherPlace.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUSOtherPlace, True)
        Me.txtUSOtherPlace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUSOtherPlace.BackColor = System.Drawing.SystemColors.Window
        Me.txtUSOtherPlace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtUSOtherPlace, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtUSOtherPlace.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUSOtherPlace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSOtherPlace.Location = New System.Drawing.Point(0, 39)
        Me.txtUSOtherPlace.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUSOtherPlace, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUSOtherPlace, 0)
        Me.txtUSOtherPlace.Name = "txtUSOtherPlace"
        Me.txtUSOtherPlace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUSOtherPlace.Size = New System.Drawing.Size(520, 20)
        Me.txtUSOtherPlace.TabIndex = 12
        '
        'txtVisitCost
        '
        Me.txtVisitCost.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtVisitCost, True)
        Me.txtVisitCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisitCost.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtVisitCost, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtVisitCost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitCost.ForeColor = System.Drawing.Color.Black
        Me.txtVisitCost.Location = New System.Drawing.Point(743, 29)
        Me.txtVisitCost.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtVisitCost, 0)
        Me.ErrorProvider.SetMinSize(Me.txtVisitCost, 0)
        Me.txtVisitCost.Name = "txtVisitCost"
        Me.txtVisitCost.ReadOnly = True
        Me.txtVisitCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisitCost.Size = New System.Drawing.Size(75, 20)
        Me.txtVisitCost.TabIndex = 6
        Me.txtVisitCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelItsAbout
        '
        Me.labelItsAbout.AutoSize = True
        Me.labelItsAbout.BorderColor = System.Drawing.Color.Black
        Me.labelItsAbout.BorderWidth = 1
        Me.labelItsAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelItsAbout.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelItsAbout.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labelItsAbout.Location = New System.Drawing.Point(0, 2)
        Me.labelItsAbout.Name = "labelItsAbout"
        Me.labelItsAbout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelItsAbout.Size = New System.Drawing.Size(311, 14)
        Me.labelItsAbout.TabIndex = 8
        Me.labelItsAbout.Text = "Det är en fråga om undersökning för konstaterande av sjukdom"
        '
        'txtUSCost
        '
        Me.txtUSCost.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUSCost, True)
        Me.txtUSCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtUSCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUSCost.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtUSCost, OPUS.UI.General.FieldType.OptionalTextBox)
        Me.txtUSCost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUSCost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSCost.Location = New System.Drawing.Point(743, 55)
        Me.txtUSCost.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUSCost, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUSCost, 0)
        Me.txtUSCost.Name = "txtUSCost"
        Me.txtUSCost.ReadOnly = True
        Me.txtUSCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUSCost.Size = New System.Drawing.Size(75, 20)
        Me.txtUSCost.TabIndex = 11
        Me.txtUSCost.TabStop = False
        Me.txtUSCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_chkDivergent_3
        '
        Me._chkDivergent_3.AutoSize = True
        Me._chkDivergent_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDivergent_3.DockingControl = Nothing
        Me._chkDivergent_3.Enabled = False
        Me._chkDivergent_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDivergent_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDivergent.SetIndex(Me._chkDivergent_3, CType(3, Short))
        Me._chkDivergent_3.Location = New System.Drawing.Point(312, 3)
        Me._chkDivergent_3.Name = "_chkDivergent_3"
        Me._chkDivergent_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDivergent_3.Size = New System.Drawing.Size(160, 18)
        Me._chkDivergent_3.TabIndex = 5
        Me._chkDivergent_3.Text = "Söndag eller annan helgdag"
        '
        '_chkDivergent_2
        '
        Me._chkDivergent_2.AutoSize = True
        Me._chkDivergent_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDivergent_2.DockingControl = Nothing
        Me._chkDivergent_2.Enabled = False
        Me._chkDivergent_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDivergent_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDivergent.SetIndex(Me._chkDivergent_2, CType(2, Short))
        Me._chkDivergent_2.Location = New System.Drawing.Point(105, 3)
        Me._chkDivergent_2.Name = "_chkDivergent_2"
        Me._chkDivergent_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDivergent_2.Size = New System.Drawing.Size(201, 18)
        Me._chkDivergent_2.TabIndex = 4
        Me._chkDivergent_2.Text = "Lördag eller dag före helg efter kl.18"
        '
        '_chkDivergent_1
        '
        Me._chkDivergent_1.AutoSize = True
        Me._chkDivergent_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkDivergent_1.DockingControl = Nothing
        Me._chkDivergent_1.Enabled = False
        Me._chkDivergent_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkDivergent_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDivergent.SetIndex(Me._chkDivergent_1, CType(1, Short))
        Me._chkDivergent_1.Location = New System.Drawing.Point(3, 3)
        Me._chkDivergent_1.Name = "_chkDivergent_1"
        Me._chkDivergent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkDivergent_1.Size = New System.Drawing.Size(96, 18)
        Me._chkDivergent_1.TabIndex = 3
        Me._chkDivergent_1.Text = "Vardag kl.21-7"
        '
        'lblProvider
        '
        Me.lblProvider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProvider.AutoSize = True
        Me.lblProvider.BorderColor = System.Drawing.Color.Black
        Me.lblProvider.BorderWidth = 1
        Me.lblProvider.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvider.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvider.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvider.Location = New System.Drawing.Point(338, 12)
        Me.lblProvider.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvider.Size = New System.Drawing.Size(234, 14)
        Me.lblProvider.TabIndex = 42
        Me.lblProvider.Text = "Underskrift (Tandläkare eller serviceproducent)"
        '
        '_Label2_0
        '
        Me._Label2_0.BorderColor = System.Drawing.Color.Black
        Me._Label2_0.BorderWidth = 1
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(143, 0)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(366, 21)
        Me._Label2_0.TabIndex = 36
        Me._Label2_0.Text = "Summering av samtliga åtgärder som ingår i utredningen"
        '
        'lblCompensation
        '
        Me.lblCompensation.AutoSize = True
        Me.lblCompensation.BorderColor = System.Drawing.Color.Black
        Me.lblCompensation.BorderWidth = 1
        Me.lblCompensation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompensation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompensation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCompensation.Location = New System.Drawing.Point(824, 5)
        Me.lblCompensation.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.lblCompensation.Name = "lblCompensation"
        Me.lblCompensation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompensation.Size = New System.Drawing.Size(55, 14)
        Me.lblCompensation.TabIndex = 35
        Me.lblCompensation.Text = "Ersättning"
        '
        '_lblCost_1
        '
        Me._lblCost_1.AutoSize = True
        Me._lblCost_1.BorderColor = System.Drawing.Color.Black
        Me._lblCost_1.BorderWidth = 1
        Me._lblCost_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCost_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCost_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCost.SetIndex(Me._lblCost_1, CType(1, Short))
        Me._lblCost_1.Location = New System.Drawing.Point(669, 5)
        Me._lblCost_1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me._lblCost_1.Name = "_lblCost_1"
        Me._lblCost_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCost_1.Size = New System.Drawing.Size(47, 14)
        Me._lblCost_1.TabIndex = 34
        Me._lblCost_1.Text = "Kostnad"
        '
        '_Label1_7
        '
        Me._Label1_7.AutoSize = True
        Me._Label1_7.BorderColor = System.Drawing.Color.Black
        Me._Label1_7.BorderWidth = 1
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(3, 0)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(64, 14)
        Me._Label1_7.TabIndex = 32
        Me._Label1_7.Text = "ÅTGÄRDER"
        '
        '_lblExcess_0
        '
        Me._lblExcess_0.AutoSize = True
        Me._lblExcess_0.BorderColor = System.Drawing.Color.Black
        Me._lblExcess_0.BorderWidth = 1
        Me._lblExcess_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblExcess_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblExcess_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExcess.SetIndex(Me._lblExcess_0, CType(0, Short))
        Me._lblExcess_0.Location = New System.Drawing.Point(824, 161)
        Me._lblExcess_0.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me._lblExcess_0.Name = "_lblExcess_0"
        Me._lblExcess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblExcess_0.Size = New System.Drawing.Size(47, 14)
        Me._lblExcess_0.TabIndex = 30
        Me._lblExcess_0.Text = "Självrisk"
        '
        '_lblInsurenceSum_0
        '
        Me._lblInsurenceSum_0.AutoSize = True
        Me._lblInsurenceSum_0.BorderColor = System.Drawing.Color.Black
        Me._lblInsurenceSum_0.BorderWidth = 1
        Me._lblInsurenceSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblInsurenceSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblInsurenceSum_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInsurenceSum.SetIndex(Me._lblInsurenceSum_0, CType(0, Short))
        Me._lblInsurenceSum_0.Location = New System.Drawing.Point(669, 125)
        Me._lblInsurenceSum_0.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me._lblInsurenceSum_0.Name = "_lblInsurenceSum_0"
        Me._lblInsurenceSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblInsurenceSum_0.Size = New System.Drawing.Size(68, 28)
        Me._lblInsurenceSum_0.TabIndex = 28
        Me._lblInsurenceSum_0.Text = "Ersättningar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "inalles"
        '
        '_lblTotalCost_0
        '
        Me._lblTotalCost_0.AutoSize = True
        Me._lblTotalCost_0.BorderColor = System.Drawing.Color.Black
        Me._lblTotalCost_0.BorderWidth = 1
        Me._lblTotalCost_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTotalCost_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTotalCost_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalCost.SetIndex(Me._lblTotalCost_0, CType(0, Short))
        Me._lblTotalCost_0.Location = New System.Drawing.Point(824, 125)
        Me._lblTotalCost_0.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me._lblTotalCost_0.Name = "_lblTotalCost_0"
        Me._lblTotalCost_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTotalCost_0.Size = New System.Drawing.Size(60, 28)
        Me._lblTotalCost_0.TabIndex = 26
        Me._lblTotalCost_0.Text = "Kostnader " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "inalles"
        '
        '_lblPersNumber_0
        '
        Me._lblPersNumber_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._lblPersNumber_0.AutoSize = True
        Me._lblPersNumber_0.BorderColor = System.Drawing.Color.Black
        Me._lblPersNumber_0.BorderWidth = 1
        Me._lblPersNumber_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPersNumber_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPersNumber_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPersNumber.SetIndex(Me._lblPersNumber_0, CType(0, Short))
        Me._lblPersNumber_0.Location = New System.Drawing.Point(746, 2)
        Me._lblPersNumber_0.Name = "_lblPersNumber_0"
        Me._lblPersNumber_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPersNumber_0.Size = New System.Drawing.Size(151, 14)
        Me._lblPersNumber_0.TabIndex = 22
        Me._lblPersNumber_0.Text = "Födelsetid / Personbeteckning"
        '
        '_lblName_0
        '
        Me._lblName_0.BorderColor = System.Drawing.Color.Black
        Me._lblName_0.BorderWidth = 1
        Me._lblName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblName_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblName_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._lblName_0.Location = New System.Drawing.Point(6, 4)
        Me._lblName_0.Name = "_lblName_0"
        Me._lblName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblName_0.Size = New System.Drawing.Size(447, 13)
        Me._lblName_0.TabIndex = 20
        Me._lblName_0.Text = "Patientens namn"
        '
        '_Label1_5
        '
        Me._Label1_5.AutoSize = True
        Me._Label1_5.BorderColor = System.Drawing.Color.Black
        Me._Label1_5.BorderWidth = 1
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(3, 120)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(134, 14)
        Me._Label1_5.TabIndex = 19
        Me._Label1_5.Text = "YTTERLIGARE UPPGIFTER"
        '
        '_lblUSOtherPlace_5
        '
        Me._lblUSOtherPlace_5.AutoSize = True
        Me._lblUSOtherPlace_5.BorderColor = System.Drawing.Color.Black
        Me._lblUSOtherPlace_5.BorderWidth = 1
        Me._lblUSOtherPlace_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUSOtherPlace_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblUSOtherPlace_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUSOtherPlace.SetIndex(Me._lblUSOtherPlace_5, CType(5, Short))
        Me._lblUSOtherPlace_5.Location = New System.Drawing.Point(0, 22)
        Me._lblUSOtherPlace_5.Name = "_lblUSOtherPlace_5"
        Me._lblUSOtherPlace_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUSOtherPlace_5.Size = New System.Drawing.Size(429, 14)
        Me._lblUSOtherPlace_5.TabIndex = 18
        Me._lblUSOtherPlace_5.Text = "Den analyserande enhetens namn om provet har skickats någon annanstans för analys" &
    ""
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BorderColor = System.Drawing.Color.Black
        Me._Label1_3.BorderWidth = 1
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(3, 52)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(111, 42)
        Me._Label1_3.TabIndex = 16
        Me._Label1_3.Text = "RADIOLOGISKA " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "OCH LABORATORIE- " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "UNDERSÖ" &
    "KNINGAR"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BorderColor = System.Drawing.Color.Black
        Me._Label1_2.BorderWidth = 1
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(3, 26)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(127, 14)
        Me._Label1_2.TabIndex = 15
        Me._Label1_2.Text = "AVVIKANDE BESÖKSTID"
        '
        'OpusGroupBox1
        '
        Me.OpusGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpusGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.OpusGroupBox1.Location = New System.Drawing.Point(6, 370)
        Me.OpusGroupBox1.Name = "OpusGroupBox1"
        Me.OpusGroupBox1.Size = New System.Drawing.Size(968, 307)
        Me.OpusGroupBox1.TabIndex = 66
        Me.OpusGroupBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OpusRichTextBox1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(962, 288)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RegisteredDateDataGridViewTextBoxColumn, Me.ColumnTreatedDate, Me.TreatmentCodeDataGridViewTextBoxColumn, Me.RowTextDataGridViewTextBoxColumn, Me.ToothNumberDataGridViewTextBoxColumn, Me.ToothSurfaceDataGridViewTextBoxColumn, Me.FeeAmountDataGridViewTextBoxColumn, Me.KelaFeeDataGridViewTextBoxColumn, Me.PatientAmountDataGridViewTextBoxColumn, Me.ValidationResultDataGridViewTextBoxColumn, Me.RowIdDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.KelaInvoicedRowRowCollectionBindingSource
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(956, 138)
        Me.DataGridView1.TabIndex = 0
        '
        'RegisteredDateDataGridViewTextBoxColumn
        '
        Me.RegisteredDateDataGridViewTextBoxColumn.DataPropertyName = "RegisteredDate"
        DataGridViewCellStyle6.Format = "dd.M.yyyy HH:mm"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.RegisteredDateDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.RegisteredDateDataGridViewTextBoxColumn.HeaderText = "RegisteredDate"
        Me.RegisteredDateDataGridViewTextBoxColumn.Name = "RegisteredDateDataGridViewTextBoxColumn"
        Me.RegisteredDateDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ColumnTreatedDate
        '
        Me.ColumnTreatedDate.DataPropertyName = "TreatedDate"
        Me.ColumnTreatedDate.HeaderText = "TreatedDate"
        Me.ColumnTreatedDate.Name = "ColumnTreatedDate"
        Me.ColumnTreatedDate.ReadOnly = True
        '
        'TreatmentCodeDataGridViewTextBoxColumn
        '
        Me.TreatmentCodeDataGridViewTextBoxColumn.DataPropertyName = "TreatmentCode"
        Me.TreatmentCodeDataGridViewTextBoxColumn.HeaderText = "TreatmentCode"
        Me.TreatmentCodeDataGridViewTextBoxColumn.Name = "TreatmentCodeDataGridViewTextBoxColumn"
        Me.TreatmentCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.TreatmentCodeDataGridViewTextBoxColumn.Width = 80
        '
        'RowTextDataGridViewTextBoxColumn
        '
        Me.RowTextDataGridViewTextBoxColumn.DataPropertyName = "RowText"
        Me.RowTextDataGridViewTextBoxColumn.HeaderText = "RowText"
        Me.RowTextDataGridViewTextBoxColumn.Name = "RowTextDataGridViewTextBoxColumn"
        Me.RowTextDataGridViewTextBoxColumn.ReadOnly = True
        Me.RowTextDataGridViewTextBoxColumn.Width = 200
        '
        'ToothNumberDataGridViewTextBoxColumn
        '
        Me.ToothNumberDataGridViewTextBoxColumn.DataPropertyName = "ToothNumber"
        DataGridViewCellStyle7.NullValue = "-"
        Me.ToothNumberDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ToothNumberDataGridViewTextBoxColumn.HeaderText = "ToothNumber"
        Me.ToothNumberDataGridViewTextBoxColumn.Name = "ToothNumberDataGridViewTextBoxColumn"
        Me.ToothNumberDataGridViewTextBoxColumn.ReadOnly = True
        Me.ToothNumberDataGridViewTextBoxColumn.Width = 60
        '
        'ToothSurfaceDataGridViewTextBoxColumn
        '
        Me.ToothSurfaceDataGridViewTextBoxColumn.DataPropertyName = "ToothSurface"
        DataGridViewCellStyle8.NullValue = "-"
        Me.ToothSurfaceDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.ToothSurfaceDataGridViewTextBoxColumn.HeaderText = "ToothSurface"
        Me.ToothSurfaceDataGridViewTextBoxColumn.Name = "ToothSurfaceDataGridViewTextBoxColumn"
        Me.ToothSurfaceDataGridViewTextBoxColumn.ReadOnly = True
        Me.ToothSurfaceDataGridViewTextBoxColumn.Width = 60
        '
        'FeeAmountDataGridViewTextBoxColumn
        '
        Me.FeeAmountDataGridViewTextBoxColumn.DataPropertyName = "FeeAmount"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.FeeAmountDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.FeeAmountDataGridViewTextBoxColumn.HeaderText = "FeeAmount"
        Me.FeeAmountDataGridViewTextBoxColumn.Name = "FeeAmountDataGridViewTextBoxColumn"
        Me.FeeAmountDataGridViewTextBoxColumn.ReadOnly = True
        '
        'KelaFeeDataGridViewTextBoxColumn
        '
        Me.KelaFeeDataGridViewTextBoxColumn.DataPropertyName = "KelaFee"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "C2"
        Me.KelaFeeDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.KelaFeeDataGridViewTextBoxColumn.HeaderText = "KelaFee"
        Me.KelaFeeDataGridViewTextBoxColumn.Name = "KelaFeeDataGridViewTextBoxColumn"
        Me.KelaFeeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PatientAmountDataGridViewTextBoxColumn
        '
        Me.PatientAmountDataGridViewTextBoxColumn.DataPropertyName = "PatientAmount"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "C2"
        Me.PatientAmountDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle11
        Me.PatientAmountDataGridViewTextBoxColumn.HeaderText = "PatientAmount"
        Me.PatientAmountDataGridViewTextBoxColumn.Name = "PatientAmountDataGridViewTextBoxColumn"
        Me.PatientAmountDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ValidationResultDataGridViewTextBoxColumn
        '
        Me.ValidationResultDataGridViewTextBoxColumn.DataPropertyName = "ValidationResult"
        Me.ValidationResultDataGridViewTextBoxColumn.HeaderText = "ValidationResult"
        Me.ValidationResultDataGridViewTextBoxColumn.Name = "ValidationResultDataGridViewTextBoxColumn"
        Me.ValidationResultDataGridViewTextBoxColumn.Visible = False
        '
        'RowIdDataGridViewTextBoxColumn
        '
        Me.RowIdDataGridViewTextBoxColumn.DataPropertyName = "RowId"
        Me.RowIdDataGridViewTextBoxColumn.HeaderText = "RowId"
        Me.RowIdDataGridViewTextBoxColumn.Name = "RowIdDataGridViewTextBoxColumn"
        Me.RowIdDataGridViewTextBoxColumn.ReadOnly = True
        Me.RowIdDataGridViewTextBoxColumn.Visible = False
        '
        'KelaInvoicedRowRowCollectionBindingSource
        '
        Me.KelaInvoicedRowRowCollectionBindingSource.DataSource = GetType(OPUS.BusinessLogic.Validation.KelaInvoicedRowCollection)
        '
        'OpusRichTextBox1
        '
        Me.OpusRichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpusRichTextBox1.Location = New System.Drawing.Point(3, 147)
        Me.OpusRichTextBox1.Name = "OpusRichTextBox1"
        Me.OpusRichTextBox1.ReadOnly = True
        Me.OpusRichTextBox1.Size = New System.Drawing.Size(956, 138)
        Me.OpusRichTextBox1.TabIndex = 1
        Me.OpusRichTextBox1.Text = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me._Label2_0, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.OpusPanel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOtherInformation, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._lblInsurenceSum_0, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSumCompensationMesures, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCompensation, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSumCostMesures, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._lblCost_1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUSComp, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVisitComp, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUSCost, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVisitCost, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OpusLabel1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OpusLabel2, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.OpusLabel3, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OpusLabel4, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me._lblTotalCost_0, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._txtTotalCost_0, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._txtInsurenceSum_0, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._lblExcess_0, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me._txtExcess_0, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 128)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(968, 239)
        Me.TableLayoutPanel1.TabIndex = 67
        '
        'OpusPanel2
        '
        Me.OpusPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpusPanel2.Controls.Add(Me.chkConfirmationDisesase)
        Me.OpusPanel2.Controls.Add(Me.tblpYesNo)
        Me.OpusPanel2.Controls.Add(Me.labelItsAbout)
        Me.OpusPanel2.Controls.Add(Me._lblUSOtherPlace_5)
        Me.OpusPanel2.Controls.Add(Me.txtUSOtherPlace)
        Me.OpusPanel2.Location = New System.Drawing.Point(143, 55)
        Me.OpusPanel2.Name = "OpusPanel2"
        Me.OpusPanel2.Size = New System.Drawing.Size(520, 62)
        Me.OpusPanel2.TabIndex = 41
        '
        'tblpYesNo
        '
        Me.tblpYesNo.AutoSize = True
        Me.tblpYesNo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblpYesNo.ColumnCount = 2
        Me.tblpYesNo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblpYesNo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpYesNo.Location = New System.Drawing.Point(317, 0)
        Me.tblpYesNo.Name = "tblpYesNo"
        Me.tblpYesNo.RowCount = 1
        Me.tblpYesNo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblpYesNo.Size = New System.Drawing.Size(0, 0)
        Me.tblpYesNo.TabIndex = 21
        '
        'OpusLabel1
        '
        Me.OpusLabel1.AutoSize = True
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OpusLabel1.Location = New System.Drawing.Point(669, 31)
        Me.OpusLabel1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel1.Size = New System.Drawing.Size(47, 14)
        Me.OpusLabel1.TabIndex = 42
        Me.OpusLabel1.Text = "Kostnad"
        '
        'OpusLabel2
        '
        Me.OpusLabel2.AutoSize = True
        Me.OpusLabel2.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel2.BorderWidth = 1
        Me.OpusLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OpusLabel2.Location = New System.Drawing.Point(669, 57)
        Me.OpusLabel2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.OpusLabel2.Name = "OpusLabel2"
        Me.OpusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel2.Size = New System.Drawing.Size(47, 14)
        Me.OpusLabel2.TabIndex = 43
        Me.OpusLabel2.Text = "Kostnad"
        '
        'OpusLabel3
        '
        Me.OpusLabel3.AutoSize = True
        Me.OpusLabel3.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel3.BorderWidth = 1
        Me.OpusLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OpusLabel3.Location = New System.Drawing.Point(824, 31)
        Me.OpusLabel3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.OpusLabel3.Name = "OpusLabel3"
        Me.OpusLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel3.Size = New System.Drawing.Size(55, 14)
        Me.OpusLabel3.TabIndex = 44
        Me.OpusLabel3.Text = "Ersättning"
        '
        'OpusLabel4
        '
        Me.OpusLabel4.AutoSize = True
        Me.OpusLabel4.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel4.BorderWidth = 1
        Me.OpusLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OpusLabel4.Location = New System.Drawing.Point(824, 57)
        Me.OpusLabel4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.OpusLabel4.Name = "OpusLabel4"
        Me.OpusLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel4.Size = New System.Drawing.Size(55, 14)
        Me.OpusLabel4.TabIndex = 45
        Me.OpusLabel4.Text = "Ersättning"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me._chkDivergent_1)
        Me.FlowLayoutPanel1.Controls.Add(Me._chkDivergent_2)
        Me.FlowLayoutPanel1.Controls.Add(Me._chkDivergent_3)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(140, 26)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(475, 24)
        Me.FlowLayoutPanel1.TabIndex = 46
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.chkPrint, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboBeh, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdCancel, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPrintInSwedish, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdOK, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblProvider, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(9, 683)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(968, 26)
        Me.TableLayoutPanel3.TabIndex = 68
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.chkExamOncePerYear, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me._chkTreatment_3, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._chkTreatment_6, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me._chkTreatment_4, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.chkFrontvetaran, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.chkExamEveryOtherYear, 0, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 44)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(971, 71)
        Me.TableLayoutPanel4.TabIndex = 69
        '
        'chkExamOncePerYear
        '
        Me.chkExamOncePerYear.AutoSize = True
        Me.chkExamOncePerYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExamOncePerYear.DockingControl = Nothing
        Me.chkExamOncePerYear.Enabled = False
        Me.chkExamOncePerYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExamOncePerYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkExamOncePerYear.Location = New System.Drawing.Point(3, 49)
        Me.chkExamOncePerYear.Name = "chkExamOncePerYear"
        Me.chkExamOncePerYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExamOncePerYear.Size = New System.Drawing.Size(483, 18)
        Me.chkExamOncePerYear.TabIndex = 26
        Me.chkExamOncePerYear.TabStop = False
        Me.chkExamOncePerYear.Text = "På grund av hälsotillståndet behov att undersöka munnen och tänderna en gång per " &
    "kalenderår"
        '
        'chkExamEveryOtherYear
        '
        Me.chkExamEveryOtherYear.AutoSize = True
        Me.chkExamEveryOtherYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExamEveryOtherYear.DockingControl = Nothing
        Me.chkExamEveryOtherYear.Enabled = False
        Me.chkExamEveryOtherYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExamEveryOtherYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkExamEveryOtherYear.Location = New System.Drawing.Point(3, 26)
        Me.chkExamEveryOtherYear.Name = "chkExamEveryOtherYear"
        Me.chkExamEveryOtherYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExamEveryOtherYear.Size = New System.Drawing.Size(360, 17)
        Me.chkExamEveryOtherYear.TabIndex = 25
        Me.chkExamEveryOtherYear.TabStop = False
        Me.chkExamEveryOtherYear.Text = "Undersökning av munnen och tänderna en gång vartannat kalenderår"
        '
        'chkConfirmationDisesase
        '
        Me.chkConfirmationDisesase.AutoSize = True
        Me.chkConfirmationDisesase.Enabled = False
        Me.chkConfirmationDisesase.Location = New System.Drawing.Point(309, 3)
        Me.chkConfirmationDisesase.Name = "chkConfirmationDisesase"
        Me.chkConfirmationDisesase.Size = New System.Drawing.Size(15, 14)
        Me.chkConfirmationDisesase.TabIndex = 22
        Me.chkConfirmationDisesase.UseVisualStyleBackColor = True
        '
        'frmKelaRpt
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(992, 723)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.OpusGroupBox1)
        Me.Controls.Add(Me._txtPersNumber_0)
        Me.Controls.Add(Me._txtPatName_0)
        Me.Controls.Add(Me._lblPersNumber_0)
        Me.Controls.Add(Me._lblName_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-72, 30)
        Me.MinimumSize = New System.Drawing.Size(1000, 750)
        Me.Name = "frmKelaRpt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDivergent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkItsAbout2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInsurenceSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUSOtherPlace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurenceSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OpusGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaInvoicedRowRowCollectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.OpusPanel2.ResumeLayout(False)
        Me.OpusPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
