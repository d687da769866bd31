Option Strict Off
Option Explicit On

Imports OPUS.UI.General

Partial Friend Class HenvNy
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HenvNy))
        Me.cmdExBrev = New OPUS.UI.General.OpusButton
        Me.cmdTekster = New OPUS.UI.General.OpusButton
        Me._InnhT_2 = New OPUS.UI.General.OpusTextBox
        Me._InnhT_1 = New OPUS.UI.General.OpusTextBox
        Me._InnhT_0 = New OPUS.UI.General.OpusTextBox
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me.cmdMinusKomm = New OPUS.UI.General.OpusButton
        Me.cmdPlussKomm = New OPUS.UI.General.OpusButton
        Me.cmdPlussKat = New OPUS.UI.General.OpusButton
        Me.cmdMinusKat = New OPUS.UI.General.OpusButton
        Me.lstGruppe = New OPUS.UI.General.OpusListBox
        Me.lstKommune = New OPUS.UI.General.OpusListBox
        Me._pbTil_1 = New OPUS.UI.General.OpusButton
        Me._pbTil_0 = New OPUS.UI.General.OpusButton
        Me._pbTil_2 = New OPUS.UI.General.OpusButton
        Me.txtSpesialister = New OPUS.UI.General.OpusTextBox
        Me.lblGruppe = New OPUS.UI.General.OpusLabel
        Me.lblKommune = New OPUS.UI.General.OpusLabel
        Me.lAdr1 = New OPUS.UI.General.OpusLabel
        Me.lPoststed = New OPUS.UI.General.OpusLabel
        Me.lPostnr = New OPUS.UI.General.OpusLabel
        Me.lAdr2 = New OPUS.UI.General.OpusLabel
        Me.lNavn = New OPUS.UI.General.OpusLabel
        Me._Label4_0 = New OPUS.UI.General.OpusLabel
        Me._Label3_0 = New OPUS.UI.General.OpusLabel
        Me._Label2_0 = New OPUS.UI.General.OpusLabel
        Me._Label1_0 = New OPUS.UI.General.OpusLabel
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me._Label4_5 = New OPUS.UI.General.OpusLabel
        Me._Label4_4 = New OPUS.UI.General.OpusLabel
        Me.lPForesatt = New OPUS.UI.General.OpusLabel
        Me.lFDato = New OPUS.UI.General.OpusLabel
        Me.lKommNavn = New OPUS.UI.General.OpusLabel
        Me.lKommNr = New OPUS.UI.General.OpusLabel
        Me.lPMob = New OPUS.UI.General.OpusLabel
        Me.lPTel2 = New OPUS.UI.General.OpusLabel
        Me.lPTel1 = New OPUS.UI.General.OpusLabel
        Me.lPPoststed = New OPUS.UI.General.OpusLabel
        Me.lPPostnr = New OPUS.UI.General.OpusLabel
        Me.lPAdr2 = New OPUS.UI.General.OpusLabel
        Me.lPAdr1 = New OPUS.UI.General.OpusLabel
        Me.lPasnr = New OPUS.UI.General.OpusLabel
        Me.lPNavn = New OPUS.UI.General.OpusLabel
        Me._Label4_1 = New OPUS.UI.General.OpusLabel
        Me._Label3_1 = New OPUS.UI.General.OpusLabel
        Me._Label2_1 = New OPUS.UI.General.OpusLabel
        Me._Label1_1 = New OPUS.UI.General.OpusLabel
        Me._Label4_2 = New OPUS.UI.General.OpusLabel
        Me._Label4_3 = New OPUS.UI.General.OpusLabel
        Me.cmdSave = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.lstFunn = New OPUS.UI.General.OpusCheckedListBox
        Me.lstAarsak = New OPUS.UI.General.OpusCheckedListBox
        Me._lbl_2 = New OPUS.UI.General.OpusLabel
        Me._lbl_1 = New OPUS.UI.General.OpusLabel
        Me._lbl_0 = New OPUS.UI.General.OpusLabel
        Me.InnhT = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.pbTil = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.btnGetMedicine = New OPUS.UI.General.OpusButton
        Me._pbTil_3 = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.InnhT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExBrev
        '
        Me.cmdExBrev.BackColor = System.Drawing.Color.Transparent
        Me.cmdExBrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExBrev.DockingControl = Nothing
        Me.cmdExBrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExBrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExBrev.Location = New System.Drawing.Point(517, 352)
        Me.cmdExBrev.Name = "cmdExBrev"
        Me.cmdExBrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExBrev.Size = New System.Drawing.Size(89, 23)
        Me.cmdExBrev.TabIndex = 11
        Me.cmdExBrev.Text = "Hent &Ex-tekster"
        Me.cmdExBrev.UseVisualStyleBackColor = False
        Me.cmdExBrev.Visible = False
        '
        'cmdTekster
        '
        Me.cmdTekster.BackColor = System.Drawing.Color.Transparent
        Me.cmdTekster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTekster.DockingControl = Nothing
        Me.cmdTekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTekster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTekster.Location = New System.Drawing.Point(612, 352)
        Me.cmdTekster.Name = "cmdTekster"
        Me.cmdTekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTekster.Size = New System.Drawing.Size(89, 23)
        Me.cmdTekster.TabIndex = 12
        Me.cmdTekster.Text = "Hent &Tekster"
        Me.cmdTekster.UseVisualStyleBackColor = False
        Me.cmdTekster.Visible = False
        '
        '_InnhT_2
        '
        Me._InnhT_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._InnhT_2, True)
        Me._InnhT_2.BackColor = System.Drawing.SystemColors.Window
        Me._InnhT_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._InnhT_2, OPUS.UI.General.FieldType.que01)
        Me._InnhT_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._InnhT_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InnhT.SetIndex(Me._InnhT_2, CType(2, Short))
        Me._InnhT_2.Location = New System.Drawing.Point(4, 390)
        Me._InnhT_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._InnhT_2, 0)
        Me.ErrorProvider.SetMinSize(Me._InnhT_2, 0)
        Me._InnhT_2.Multiline = True
        Me._InnhT_2.Name = "_InnhT_2"
        Me._InnhT_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._InnhT_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._InnhT_2.Size = New System.Drawing.Size(797, 81)
        Me._InnhT_2.TabIndex = 14
        '
        '_InnhT_1
        '
        Me._InnhT_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._InnhT_1, True)
        Me._InnhT_1.BackColor = System.Drawing.SystemColors.Window
        Me._InnhT_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._InnhT_1, OPUS.UI.General.FieldType.que01)
        Me._InnhT_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._InnhT_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InnhT.SetIndex(Me._InnhT_1, CType(1, Short))
        Me._InnhT_1.Location = New System.Drawing.Point(4, 289)
        Me._InnhT_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._InnhT_1, 0)
        Me.ErrorProvider.SetMinSize(Me._InnhT_1, 0)
        Me._InnhT_1.Multiline = True
        Me._InnhT_1.Name = "_InnhT_1"
        Me._InnhT_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._InnhT_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._InnhT_1.Size = New System.Drawing.Size(797, 81)
        Me._InnhT_1.TabIndex = 13
        '
        '_InnhT_0
        '
        Me._InnhT_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._InnhT_0, True)
        Me._InnhT_0.BackColor = System.Drawing.SystemColors.Window
        Me._InnhT_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._InnhT_0, OPUS.UI.General.FieldType.que01)
        Me._InnhT_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._InnhT_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InnhT.SetIndex(Me._InnhT_0, CType(0, Short))
        Me._InnhT_0.Location = New System.Drawing.Point(4, 192)
        Me._InnhT_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._InnhT_0, 0)
        Me.ErrorProvider.SetMinSize(Me._InnhT_0, 0)
        Me._InnhT_0.Multiline = True
        Me._InnhT_0.Name = "_InnhT_0"
        Me._InnhT_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._InnhT_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._InnhT_0.Size = New System.Drawing.Size(797, 77)
        Me._InnhT_0.TabIndex = 13
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._pbTil_3)
        Me.Frame2.Controls.Add(Me.cmdMinusKomm)
        Me.Frame2.Controls.Add(Me.cmdPlussKomm)
        Me.Frame2.Controls.Add(Me.cmdPlussKat)
        Me.Frame2.Controls.Add(Me.cmdMinusKat)
        Me.Frame2.Controls.Add(Me.lstGruppe)
        Me.Frame2.Controls.Add(Me.lstKommune)
        Me.Frame2.Controls.Add(Me._pbTil_1)
        Me.Frame2.Controls.Add(Me._pbTil_0)
        Me.Frame2.Controls.Add(Me._pbTil_2)
        Me.Frame2.Controls.Add(Me.txtSpesialister)
        Me.Frame2.Controls.Add(Me.lblGruppe)
        Me.Frame2.Controls.Add(Me.lblKommune)
        Me.Frame2.Controls.Add(Me.lAdr1)
        Me.Frame2.Controls.Add(Me.lPoststed)
        Me.Frame2.Controls.Add(Me.lPostnr)
        Me.Frame2.Controls.Add(Me.lAdr2)
        Me.Frame2.Controls.Add(Me.lNavn)
        Me.Frame2.Controls.Add(Me._Label4_0)
        Me.Frame2.Controls.Add(Me._Label3_0)
        Me.Frame2.Controls.Add(Me._Label2_0)
        Me.Frame2.Controls.Add(Me._Label1_0)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 5)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(446, 163)
        Me.Frame2.TabIndex = 9
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Henvis til"
        '
        'cmdMinusKomm
        '
        Me.cmdMinusKomm.BackColor = System.Drawing.Color.Transparent
        Me.cmdMinusKomm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMinusKomm.DockingControl = Nothing
        Me.cmdMinusKomm.Enabled = False
        Me.cmdMinusKomm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMinusKomm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMinusKomm.Location = New System.Drawing.Point(6, 133)
        Me.cmdMinusKomm.Name = "cmdMinusKomm"
        Me.cmdMinusKomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMinusKomm.Size = New System.Drawing.Size(59, 23)
        Me.cmdMinusKomm.TabIndex = 3
        Me.cmdMinusKomm.TabStop = False
        Me.cmdMinusKomm.Text = "Ta bort"
        Me.cmdMinusKomm.UseVisualStyleBackColor = False
        Me.cmdMinusKomm.Visible = False
        '
        'cmdPlussKomm
        '
        Me.cmdPlussKomm.BackColor = System.Drawing.Color.Transparent
        Me.cmdPlussKomm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlussKomm.DockingControl = Nothing
        Me.cmdPlussKomm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlussKomm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlussKomm.Location = New System.Drawing.Point(6, 155)
        Me.cmdPlussKomm.Name = "cmdPlussKomm"
        Me.cmdPlussKomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlussKomm.Size = New System.Drawing.Size(59, 23)
        Me.cmdPlussKomm.TabIndex = 4
        Me.cmdPlussKomm.TabStop = False
        Me.cmdPlussKomm.Text = "Legg til..."
        Me.cmdPlussKomm.UseVisualStyleBackColor = False
        Me.cmdPlussKomm.Visible = False
        '
        'cmdPlussKat
        '
        Me.cmdPlussKat.BackColor = System.Drawing.Color.Transparent
        Me.cmdPlussKat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlussKat.DockingControl = Nothing
        Me.cmdPlussKat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlussKat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlussKat.Location = New System.Drawing.Point(182, 155)
        Me.cmdPlussKat.Name = "cmdPlussKat"
        Me.cmdPlussKat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlussKat.Size = New System.Drawing.Size(59, 23)
        Me.cmdPlussKat.TabIndex = 7
        Me.cmdPlussKat.TabStop = False
        Me.cmdPlussKat.Text = "Legg til..."
        Me.cmdPlussKat.UseVisualStyleBackColor = False
        Me.cmdPlussKat.Visible = False
        '
        'cmdMinusKat
        '
        Me.cmdMinusKat.BackColor = System.Drawing.Color.Transparent
        Me.cmdMinusKat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMinusKat.DockingControl = Nothing
        Me.cmdMinusKat.Enabled = False
        Me.cmdMinusKat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMinusKat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMinusKat.Location = New System.Drawing.Point(182, 133)
        Me.cmdMinusKat.Name = "cmdMinusKat"
        Me.cmdMinusKat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMinusKat.Size = New System.Drawing.Size(59, 23)
        Me.cmdMinusKat.TabIndex = 6
        Me.cmdMinusKat.TabStop = False
        Me.cmdMinusKat.Text = "Ta bort"
        Me.cmdMinusKat.UseVisualStyleBackColor = False
        Me.cmdMinusKat.Visible = False
        '
        'lstGruppe
        '
        Me.lstGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.lstGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstGruppe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstGruppe.ItemHeight = 14
        Me.lstGruppe.Location = New System.Drawing.Point(241, 132)
        Me.lstGruppe.Name = "lstGruppe"
        Me.lstGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstGruppe.Size = New System.Drawing.Size(96, 46)
        Me.lstGruppe.TabIndex = 8
        Me.lstGruppe.TabStop = False
        Me.lstGruppe.Visible = False
        '
        'lstKommune
        '
        Me.lstKommune.BackColor = System.Drawing.SystemColors.Window
        Me.lstKommune.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstKommune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstKommune.ItemHeight = 14
        Me.lstKommune.Location = New System.Drawing.Point(65, 132)
        Me.lstKommune.Name = "lstKommune"
        Me.lstKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstKommune.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstKommune.Size = New System.Drawing.Size(112, 46)
        Me.lstKommune.TabIndex = 5
        Me.lstKommune.Visible = False
        '
        '_pbTil_1
        '
        Me._pbTil_1.BackColor = System.Drawing.Color.Transparent
        Me._pbTil_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._pbTil_1.DockingControl = Nothing
        Me._pbTil_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pbTil_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTil.SetIndex(Me._pbTil_1, CType(1, Short))
        Me._pbTil_1.Location = New System.Drawing.Point(250, 14)
        Me._pbTil_1.Name = "_pbTil_1"
        Me._pbTil_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pbTil_1.Size = New System.Drawing.Size(90, 23)
        Me._pbTil_1.TabIndex = 1
        Me._pbTil_1.Text = "Hent spesialist..."
        Me._pbTil_1.UseVisualStyleBackColor = False
        '
        '_pbTil_0
        '
        Me._pbTil_0.BackColor = System.Drawing.Color.Transparent
        Me._pbTil_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._pbTil_0.DockingControl = Nothing
        Me._pbTil_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pbTil_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTil.SetIndex(Me._pbTil_0, CType(0, Short))
        Me._pbTil_0.Location = New System.Drawing.Point(62, 14)
        Me._pbTil_0.Name = "_pbTil_0"
        Me._pbTil_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pbTil_0.Size = New System.Drawing.Size(90, 23)
        Me._pbTil_0.TabIndex = 0
        Me._pbTil_0.Text = "Hent tannlege..."
        Me._pbTil_0.UseVisualStyleBackColor = False
        '
        '_pbTil_2
        '
        Me._pbTil_2.BackColor = System.Drawing.Color.Transparent
        Me._pbTil_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._pbTil_2.DockingControl = Nothing
        Me._pbTil_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pbTil_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTil.SetIndex(Me._pbTil_2, CType(2, Short))
        Me._pbTil_2.Location = New System.Drawing.Point(156, 14)
        Me._pbTil_2.Name = "_pbTil_2"
        Me._pbTil_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pbTil_2.Size = New System.Drawing.Size(90, 23)
        Me._pbTil_2.TabIndex = 50
        Me._pbTil_2.Text = "Get Healthcenter"
        Me._pbTil_2.UseVisualStyleBackColor = False
        '
        'txtSpesialister
        '
        Me.txtSpesialister.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSpesialister, True)
        Me.txtSpesialister.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpesialister.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSpesialister, OPUS.UI.General.FieldType.que01)
        Me.txtSpesialister.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpesialister.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpesialister.Location = New System.Drawing.Point(6, 133)
        Me.txtSpesialister.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSpesialister, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSpesialister, 0)
        Me.txtSpesialister.Multiline = True
        Me.txtSpesialister.Name = "txtSpesialister"
        Me.txtSpesialister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpesialister.Size = New System.Drawing.Size(331, 105)
        Me.txtSpesialister.TabIndex = 2
        Me.txtSpesialister.Visible = False
        '
        'lblGruppe
        '
        Me.lblGruppe.AutoSize = True
        Me.lblGruppe.BorderColor = System.Drawing.Color.Black
        Me.lblGruppe.BorderWidth = 1
        Me.lblGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGruppe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGruppe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGruppe.Location = New System.Drawing.Point(242, 120)
        Me.lblGruppe.Name = "lblGruppe"
        Me.lblGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGruppe.Size = New System.Drawing.Size(55, 14)
        Me.lblGruppe.TabIndex = 48
        Me.lblGruppe.Text = "Gruppe(r)"
        Me.lblGruppe.Visible = False
        '
        'lblKommune
        '
        Me.lblKommune.AutoSize = True
        Me.lblKommune.BorderColor = System.Drawing.Color.Black
        Me.lblKommune.BorderWidth = 1
        Me.lblKommune.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKommune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKommune.Location = New System.Drawing.Point(69, 120)
        Me.lblKommune.Name = "lblKommune"
        Me.lblKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKommune.Size = New System.Drawing.Size(66, 14)
        Me.lblKommune.TabIndex = 49
        Me.lblKommune.Text = "Kommune(r)"
        Me.lblKommune.Visible = False
        '
        'lAdr1
        '
        Me.lAdr1.BorderColor = System.Drawing.Color.Black
        Me.lAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr1.BorderWidth = 1
        Me.lAdr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr1.Location = New System.Drawing.Point(62, 59)
        Me.lAdr1.Name = "lAdr1"
        Me.lAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr1.Size = New System.Drawing.Size(378, 19)
        Me.lAdr1.TabIndex = 23
        '
        'lPoststed
        '
        Me.lPoststed.BorderColor = System.Drawing.Color.Black
        Me.lPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPoststed.BorderWidth = 1
        Me.lPoststed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPoststed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPoststed.Location = New System.Drawing.Point(106, 99)
        Me.lPoststed.Name = "lPoststed"
        Me.lPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPoststed.Size = New System.Drawing.Size(334, 19)
        Me.lPoststed.TabIndex = 26
        '
        'lPostnr
        '
        Me.lPostnr.BorderColor = System.Drawing.Color.Black
        Me.lPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPostnr.BorderWidth = 1
        Me.lPostnr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPostnr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPostnr.Location = New System.Drawing.Point(62, 99)
        Me.lPostnr.Name = "lPostnr"
        Me.lPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPostnr.Size = New System.Drawing.Size(43, 19)
        Me.lPostnr.TabIndex = 25
        '
        'lAdr2
        '
        Me.lAdr2.BorderColor = System.Drawing.Color.Black
        Me.lAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr2.BorderWidth = 1
        Me.lAdr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr2.Location = New System.Drawing.Point(62, 79)
        Me.lAdr2.Name = "lAdr2"
        Me.lAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr2.Size = New System.Drawing.Size(378, 19)
        Me.lAdr2.TabIndex = 24
        '
        'lNavn
        '
        Me.lNavn.BorderColor = System.Drawing.Color.Black
        Me.lNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lNavn.BorderWidth = 1
        Me.lNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lNavn.Location = New System.Drawing.Point(62, 39)
        Me.lNavn.Name = "lNavn"
        Me.lNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lNavn.Size = New System.Drawing.Size(378, 19)
        Me.lNavn.TabIndex = 22
        '
        '_Label4_0
        '
        Me._Label4_0.AutoSize = True
        Me._Label4_0.BorderColor = System.Drawing.Color.Black
        Me._Label4_0.BorderWidth = 1
        Me._Label4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_0, CType(0, Short))
        Me._Label4_0.Location = New System.Drawing.Point(0, 104)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_0.Size = New System.Drawing.Size(49, 14)
        Me._Label4_0.TabIndex = 21
        Me._Label4_0.Text = "Poststed"
        Me._Label4_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_0
        '
        Me._Label3_0.AutoSize = True
        Me._Label3_0.BorderColor = System.Drawing.Color.Black
        Me._Label3_0.BorderWidth = 1
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(6, 84)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(58, 14)
        Me._Label3_0.TabIndex = 20
        Me._Label3_0.Text = "Adresse 2"
        Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_0
        '
        Me._Label2_0.AutoSize = True
        Me._Label2_0.BorderColor = System.Drawing.Color.Black
        Me._Label2_0.BorderWidth = 1
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(6, 64)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(58, 14)
        Me._Label2_0.TabIndex = 19
        Me._Label2_0.Text = "Adresse 1"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BorderColor = System.Drawing.Color.Black
        Me._Label1_0.BorderWidth = 1
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(29, 44)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(32, 14)
        Me._Label1_0.TabIndex = 18
        Me._Label1_0.Text = "Navn"
        Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._Label4_5)
        Me.Frame1.Controls.Add(Me._Label4_4)
        Me.Frame1.Controls.Add(Me.lPForesatt)
        Me.Frame1.Controls.Add(Me.lFDato)
        Me.Frame1.Controls.Add(Me.lKommNavn)
        Me.Frame1.Controls.Add(Me.lKommNr)
        Me.Frame1.Controls.Add(Me.lPMob)
        Me.Frame1.Controls.Add(Me.lPTel2)
        Me.Frame1.Controls.Add(Me.lPTel1)
        Me.Frame1.Controls.Add(Me.lPPoststed)
        Me.Frame1.Controls.Add(Me.lPPostnr)
        Me.Frame1.Controls.Add(Me.lPAdr2)
        Me.Frame1.Controls.Add(Me.lPAdr1)
        Me.Frame1.Controls.Add(Me.lPasnr)
        Me.Frame1.Controls.Add(Me.lPNavn)
        Me.Frame1.Controls.Add(Me._Label4_1)
        Me.Frame1.Controls.Add(Me._Label3_1)
        Me.Frame1.Controls.Add(Me._Label2_1)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.Controls.Add(Me._Label4_2)
        Me.Frame1.Controls.Add(Me._Label4_3)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(456, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(348, 180)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Pasient"
        '
        '_Label4_5
        '
        Me._Label4_5.AutoSize = True
        Me._Label4_5.BorderColor = System.Drawing.Color.Black
        Me._Label4_5.BorderWidth = 1
        Me._Label4_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_5, CType(5, Short))
        Me._Label4_5.Location = New System.Drawing.Point(4, 96)
        Me._Label4_5.Name = "_Label4_5"
        Me._Label4_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_5.Size = New System.Drawing.Size(47, 14)
        Me._Label4_5.TabIndex = 43
        Me._Label4_5.Text = "Foresatt"
        Me._Label4_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label4_5.Visible = False
        '
        '_Label4_4
        '
        Me._Label4_4.AutoSize = True
        Me._Label4_4.BorderColor = System.Drawing.Color.Black
        Me._Label4_4.BorderWidth = 1
        Me._Label4_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_4, CType(4, Short))
        Me._Label4_4.Location = New System.Drawing.Point(4, 158)
        Me._Label4_4.Name = "_Label4_4"
        Me._Label4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_4.Size = New System.Drawing.Size(66, 14)
        Me._Label4_4.TabIndex = 42
        Me._Label4_4.Text = "Fødselsdato"
        Me._Label4_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lPForesatt
        '
        Me.lPForesatt.BorderColor = System.Drawing.Color.Black
        Me.lPForesatt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPForesatt.BorderWidth = 1
        Me.lPForesatt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPForesatt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPForesatt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPForesatt.Location = New System.Drawing.Point(94, 92)
        Me.lPForesatt.Name = "lPForesatt"
        Me.lPForesatt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPForesatt.Size = New System.Drawing.Size(247, 19)
        Me.lPForesatt.TabIndex = 41
        Me.lPForesatt.Visible = False
        '
        'lFDato
        '
        Me.lFDato.BorderColor = System.Drawing.Color.Black
        Me.lFDato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lFDato.BorderWidth = 1
        Me.lFDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lFDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lFDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lFDato.Location = New System.Drawing.Point(94, 152)
        Me.lFDato.Name = "lFDato"
        Me.lFDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lFDato.Size = New System.Drawing.Size(105, 19)
        Me.lFDato.TabIndex = 38
        '
        'lKommNavn
        '
        Me.lKommNavn.BorderColor = System.Drawing.Color.Black
        Me.lKommNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKommNavn.BorderWidth = 1
        Me.lKommNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKommNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKommNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKommNavn.Location = New System.Drawing.Point(138, 132)
        Me.lKommNavn.Name = "lKommNavn"
        Me.lKommNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKommNavn.Size = New System.Drawing.Size(203, 19)
        Me.lKommNavn.TabIndex = 37
        '
        'lKommNr
        '
        Me.lKommNr.BorderColor = System.Drawing.Color.Black
        Me.lKommNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKommNr.BorderWidth = 1
        Me.lKommNr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKommNr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKommNr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKommNr.Location = New System.Drawing.Point(94, 132)
        Me.lKommNr.Name = "lKommNr"
        Me.lKommNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKommNr.Size = New System.Drawing.Size(43, 19)
        Me.lKommNr.TabIndex = 36
        '
        'lPMob
        '
        Me.lPMob.BorderColor = System.Drawing.Color.Black
        Me.lPMob.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPMob.BorderWidth = 1
        Me.lPMob.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPMob.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPMob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPMob.Location = New System.Drawing.Point(260, 112)
        Me.lPMob.Name = "lPMob"
        Me.lPMob.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPMob.Size = New System.Drawing.Size(81, 19)
        Me.lPMob.TabIndex = 35
        '
        'lPTel2
        '
        Me.lPTel2.BorderColor = System.Drawing.Color.Black
        Me.lPTel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPTel2.BorderWidth = 1
        Me.lPTel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPTel2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPTel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPTel2.Location = New System.Drawing.Point(178, 112)
        Me.lPTel2.Name = "lPTel2"
        Me.lPTel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPTel2.Size = New System.Drawing.Size(81, 19)
        Me.lPTel2.TabIndex = 34
        '
        'lPTel1
        '
        Me.lPTel1.BorderColor = System.Drawing.Color.Black
        Me.lPTel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPTel1.BorderWidth = 1
        Me.lPTel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPTel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPTel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPTel1.Location = New System.Drawing.Point(94, 112)
        Me.lPTel1.Name = "lPTel1"
        Me.lPTel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPTel1.Size = New System.Drawing.Size(83, 19)
        Me.lPTel1.TabIndex = 33
        '
        'lPPoststed
        '
        Me.lPPoststed.BorderColor = System.Drawing.Color.Black
        Me.lPPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPPoststed.BorderWidth = 1
        Me.lPPoststed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPPoststed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPPoststed.Location = New System.Drawing.Point(138, 72)
        Me.lPPoststed.Name = "lPPoststed"
        Me.lPPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPPoststed.Size = New System.Drawing.Size(203, 19)
        Me.lPPoststed.TabIndex = 32
        '
        'lPPostnr
        '
        Me.lPPostnr.BorderColor = System.Drawing.Color.Black
        Me.lPPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPPostnr.BorderWidth = 1
        Me.lPPostnr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPPostnr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPPostnr.Location = New System.Drawing.Point(94, 72)
        Me.lPPostnr.Name = "lPPostnr"
        Me.lPPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPPostnr.Size = New System.Drawing.Size(43, 19)
        Me.lPPostnr.TabIndex = 31
        '
        'lPAdr2
        '
        Me.lPAdr2.BorderColor = System.Drawing.Color.Black
        Me.lPAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPAdr2.BorderWidth = 1
        Me.lPAdr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPAdr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPAdr2.Location = New System.Drawing.Point(94, 52)
        Me.lPAdr2.Name = "lPAdr2"
        Me.lPAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPAdr2.Size = New System.Drawing.Size(247, 19)
        Me.lPAdr2.TabIndex = 30
        '
        'lPAdr1
        '
        Me.lPAdr1.BorderColor = System.Drawing.Color.Black
        Me.lPAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPAdr1.BorderWidth = 1
        Me.lPAdr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPAdr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPAdr1.Location = New System.Drawing.Point(94, 32)
        Me.lPAdr1.Name = "lPAdr1"
        Me.lPAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPAdr1.Size = New System.Drawing.Size(247, 19)
        Me.lPAdr1.TabIndex = 29
        '
        'lPasnr
        '
        Me.lPasnr.BorderColor = System.Drawing.Color.Black
        Me.lPasnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPasnr.BorderWidth = 1
        Me.lPasnr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPasnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPasnr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPasnr.Location = New System.Drawing.Point(94, 12)
        Me.lPasnr.Name = "lPasnr"
        Me.lPasnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPasnr.Size = New System.Drawing.Size(43, 19)
        Me.lPasnr.TabIndex = 28
        '
        'lPNavn
        '
        Me.lPNavn.BorderColor = System.Drawing.Color.Black
        Me.lPNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPNavn.BorderWidth = 1
        Me.lPNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPNavn.Location = New System.Drawing.Point(138, 12)
        Me.lPNavn.Name = "lPNavn"
        Me.lPNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPNavn.Size = New System.Drawing.Size(203, 19)
        Me.lPNavn.TabIndex = 27
        '
        '_Label4_1
        '
        Me._Label4_1.AutoSize = True
        Me._Label4_1.BorderColor = System.Drawing.Color.Black
        Me._Label4_1.BorderWidth = 1
        Me._Label4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_1, CType(1, Short))
        Me._Label4_1.Location = New System.Drawing.Point(4, 76)
        Me._Label4_1.Name = "_Label4_1"
        Me._Label4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_1.Size = New System.Drawing.Size(49, 14)
        Me._Label4_1.TabIndex = 8
        Me._Label4_1.Text = "Poststed"
        Me._Label4_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_1
        '
        Me._Label3_1.AutoSize = True
        Me._Label3_1.BorderColor = System.Drawing.Color.Black
        Me._Label3_1.BorderWidth = 1
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(4, 56)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(58, 14)
        Me._Label3_1.TabIndex = 7
        Me._Label3_1.Text = "Adresse 2"
        Me._Label3_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_1
        '
        Me._Label2_1.AutoSize = True
        Me._Label2_1.BorderColor = System.Drawing.Color.Black
        Me._Label2_1.BorderWidth = 1
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(4, 36)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(58, 14)
        Me._Label2_1.TabIndex = 6
        Me._Label2_1.Text = "Adresse 1"
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BorderColor = System.Drawing.Color.Black
        Me._Label1_1.BorderWidth = 1
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(4, 16)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(62, 14)
        Me._Label1_1.TabIndex = 5
        Me._Label1_1.Text = "Pasnr/navn"
        Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label4_2
        '
        Me._Label4_2.AutoSize = True
        Me._Label4_2.BorderColor = System.Drawing.Color.Black
        Me._Label4_2.BorderWidth = 1
        Me._Label4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_2, CType(2, Short))
        Me._Label4_2.Location = New System.Drawing.Point(4, 116)
        Me._Label4_2.Name = "_Label4_2"
        Me._Label4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_2.Size = New System.Drawing.Size(22, 14)
        Me._Label4_2.TabIndex = 4
        Me._Label4_2.Text = "Tlf."
        Me._Label4_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label4_3
        '
        Me._Label4_3.AutoSize = True
        Me._Label4_3.BorderColor = System.Drawing.Color.Black
        Me._Label4_3.BorderWidth = 1
        Me._Label4_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_3, CType(3, Short))
        Me._Label4_3.Location = New System.Drawing.Point(4, 136)
        Me._Label4_3.Name = "_Label4_3"
        Me._Label4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_3.Size = New System.Drawing.Size(71, 14)
        Me._Label4_3.TabIndex = 3
        Me._Label4_3.Text = "Bostedkomm."
        Me._Label4_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = My.Resources.Resources.Save
        Me.cmdSave.Location = New System.Drawing.Point(654, 475)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(32, 32)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(726, 475)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 32)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lstFunn
        '
        Me.lstFunn.BackColor = System.Drawing.SystemColors.Window
        Me.lstFunn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFunn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFunn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFunn.IntegralHeight = False
        Me.lstFunn.Location = New System.Drawing.Point(356, 192)
        Me.lstFunn.Name = "lstFunn"
        Me.lstFunn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFunn.Size = New System.Drawing.Size(329, 74)
        Me.lstFunn.TabIndex = 10
        '
        'lstAarsak
        '
        Me.lstAarsak.BackColor = System.Drawing.SystemColors.Window
        Me.lstAarsak.CheckOnClick = True
        Me.lstAarsak.ColumnWidth = 165
        Me.lstAarsak.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAarsak.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAarsak.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAarsak.Location = New System.Drawing.Point(4, 192)
        Me.lstAarsak.MultiColumn = True
        Me.lstAarsak.Name = "lstAarsak"
        Me.lstAarsak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAarsak.Size = New System.Drawing.Size(329, 64)
        Me.lstAarsak.TabIndex = 9
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BorderColor = System.Drawing.Color.Black
        Me._lbl_2.BorderWidth = 1
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
        Me._lbl_2.Location = New System.Drawing.Point(3, 377)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(107, 14)
        Me._lbl_2.TabIndex = 12
        Me._lbl_2.Text = "Påbegynt behandling"
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BorderColor = System.Drawing.Color.Black
        Me._lbl_1.BorderWidth = 1
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
        Me._lbl_1.Location = New System.Drawing.Point(10, 176)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(169, 14)
        Me._lbl_1.TabIndex = 11
        Me._lbl_1.Text = "Klinisk diagnose og problemstilling"
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BorderColor = System.Drawing.Color.Black
        Me._lbl_0.BorderWidth = 1
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_0, CType(0, Short))
        Me._lbl_0.Location = New System.Drawing.Point(1, 272)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(120, 14)
        Me._lbl_0.TabIndex = 10
        Me._lbl_0.Text = "Kort anamnese - status"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = My.Resources.Resources.Print
        Me.cmdPrint.Location = New System.Drawing.Point(688, 475)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(32, 32)
        Me.cmdPrint.TabIndex = 16
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'btnGetMedicine
        '
        Me.btnGetMedicine.BackColor = System.Drawing.Color.Transparent
        Me.btnGetMedicine.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGetMedicine.DockingControl = Nothing
        Me.btnGetMedicine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetMedicine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGetMedicine.Location = New System.Drawing.Point(6, 480)
        Me.btnGetMedicine.Name = "btnGetMedicine"
        Me.btnGetMedicine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGetMedicine.Size = New System.Drawing.Size(115, 23)
        Me.btnGetMedicine.TabIndex = 18
        Me.btnGetMedicine.Text = "Get Medicine"
        Me.btnGetMedicine.UseVisualStyleBackColor = False
        '
        '_pbTil_3
        '
        Me._pbTil_3.DockingControl = Nothing
        Me._pbTil_3.Location = New System.Drawing.Point(345, 14)
        Me._pbTil_3.Name = "_pbTil_3"
        Me._pbTil_3.Size = New System.Drawing.Size(90, 23)
        Me._pbTil_3.TabIndex = 51
        Me._pbTil_3.Text = "Get Hygienist"
        Me._pbTil_3.UseVisualStyleBackColor = True
        '
        'HenvNy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(809, 510)
        Me.Controls.Add(Me.btnGetMedicine)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExBrev)
        Me.Controls.Add(Me.cmdTekster)
        Me.Controls.Add(Me._InnhT_2)
        Me.Controls.Add(Me._InnhT_1)
        Me.Controls.Add(Me._InnhT_0)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lstFunn)
        Me.Controls.Add(Me.lstAarsak)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me._lbl_1)
        Me.Controls.Add(Me._lbl_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(72, 69)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HenvNy"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send henvisning"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.InnhT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
