Partial Class frmMottaHenvisning
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents pbTnl As OPUS.UI.General.OpusButton
    Public WithEvents pbSpes As OPUS.UI.General.OpusButton
    Public WithEvents lPoststed As OPUS.UI.General.OpusLabel
    Public WithEvents lPostnr As OPUS.UI.General.OpusLabel
    Public WithEvents lAdr2 As OPUS.UI.General.OpusLabel
    Public WithEvents lAdr1 As OPUS.UI.General.OpusLabel
    Public WithEvents lNavn As OPUS.UI.General.OpusLabel
    Public WithEvents _Label4_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label2_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label1_0 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label4 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMottaHenvisning))
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox()
        Me.cobSpecialist = New OPUS.UI.General.OpusComboBox()
        Me.pbTnl = New OPUS.UI.General.OpusButton()
        Me.pbSpes = New OPUS.UI.General.OpusButton()
        Me.lPoststed = New OPUS.UI.General.OpusLabel()
        Me.lPostnr = New OPUS.UI.General.OpusLabel()
        Me.lAdr2 = New OPUS.UI.General.OpusLabel()
        Me.lAdr1 = New OPUS.UI.General.OpusLabel()
        Me.lNavn = New OPUS.UI.General.OpusLabel()
        Me._Label4_0 = New OPUS.UI.General.OpusLabel()
        Me._Label3_0 = New OPUS.UI.General.OpusLabel()
        Me._Label2_0 = New OPUS.UI.General.OpusLabel()
        Me._Label1_0 = New OPUS.UI.General.OpusLabel()
        Me.AvbrytPB = New OPUS.UI.General.OpusButton()
        Me.OKPB = New OPUS.UI.General.OpusButton()
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cboAddFielsToRemittance = New OPUS.UI.General.OpusCheckBox()
        Me.pbHyg = New OPUS.UI.General.OpusButton()
        Me.lblHenvisningsDato = New OPUS.UI.General.OpusLabel()
        Me.dtpHenvisningsDato = New OPUS.UI.General.OpusDateTimePickerNullable()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cobSpecialist)
        Me.Frame2.Controls.Add(Me.pbHyg)
        Me.Frame2.Controls.Add(Me.pbTnl)
        Me.Frame2.Controls.Add(Me.pbSpes)
        Me.Frame2.Controls.Add(Me.lPoststed)
        Me.Frame2.Controls.Add(Me.lPostnr)
        Me.Frame2.Controls.Add(Me.lAdr2)
        Me.Frame2.Controls.Add(Me.lAdr1)
        Me.Frame2.Controls.Add(Me.lNavn)
        Me.Frame2.Controls.Add(Me._Label4_0)
        Me.Frame2.Controls.Add(Me._Label3_0)
        Me.Frame2.Controls.Add(Me._Label2_0)
        Me.Frame2.Controls.Add(Me._Label1_0)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 6)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(434, 129)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Henvist fra"
        '
        'pbTnl
        '
        Me.pbTnl.BackColor = System.Drawing.Color.Transparent
        Me.pbTnl.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbTnl.DockingControl = Nothing
        Me.pbTnl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbTnl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTnl.Location = New System.Drawing.Point(62, 14)
        Me.pbTnl.Name = "pbTnl"
        Me.pbTnl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbTnl.Size = New System.Drawing.Size(117, 23)
        Me.pbTnl.TabIndex = 0
        Me.pbTnl.Text = "Hent tannlege..."
        Me.pbTnl.UseVisualStyleBackColor = False
        '
        'pbSpes
        '
        Me.pbSpes.BackColor = System.Drawing.Color.Transparent
        Me.pbSpes.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbSpes.DockingControl = Nothing
        Me.pbSpes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSpes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbSpes.Location = New System.Drawing.Point(186, 14)
        Me.pbSpes.Name = "pbSpes"
        Me.pbSpes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbSpes.Size = New System.Drawing.Size(117, 23)
        Me.pbSpes.TabIndex = 2
        Me.pbSpes.Text = "Hent spesialist..."
        Me.pbSpes.UseVisualStyleBackColor = False
        '
        'lPoststed
        '
        Me.lPoststed.BorderColor = System.Drawing.Color.Black
        Me.lPoststed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPoststed.BorderWidth = 1
        Me.lPoststed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPoststed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPoststed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPoststed.Location = New System.Drawing.Point(106, 104)
        Me.lPoststed.Name = "lPoststed"
        Me.lPoststed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPoststed.Size = New System.Drawing.Size(323, 19)
        Me.lPoststed.TabIndex = 10
        '
        'lPostnr
        '
        Me.lPostnr.BorderColor = System.Drawing.Color.Black
        Me.lPostnr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lPostnr.BorderWidth = 1
        Me.lPostnr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lPostnr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPostnr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lPostnr.Location = New System.Drawing.Point(62, 104)
        Me.lPostnr.Name = "lPostnr"
        Me.lPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lPostnr.Size = New System.Drawing.Size(43, 19)
        Me.lPostnr.TabIndex = 9
        '
        'lAdr2
        '
        Me.lAdr2.BorderColor = System.Drawing.Color.Black
        Me.lAdr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr2.BorderWidth = 1
        Me.lAdr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr2.Location = New System.Drawing.Point(62, 84)
        Me.lAdr2.Name = "lAdr2"
        Me.lAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr2.Size = New System.Drawing.Size(367, 19)
        Me.lAdr2.TabIndex = 7
        '
        'lAdr1
        '
        Me.lAdr1.BorderColor = System.Drawing.Color.Black
        Me.lAdr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lAdr1.BorderWidth = 1
        Me.lAdr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lAdr1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lAdr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lAdr1.Location = New System.Drawing.Point(62, 64)
        Me.lAdr1.Name = "lAdr1"
        Me.lAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lAdr1.Size = New System.Drawing.Size(367, 19)
        Me.lAdr1.TabIndex = 5
        '
        'lNavn
        '
        Me.lNavn.BorderColor = System.Drawing.Color.Black
        Me.lNavn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lNavn.BorderWidth = 1
        Me.lNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lNavn.Location = New System.Drawing.Point(62, 44)
        Me.lNavn.Name = "lNavn"
        Me.lNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lNavn.Size = New System.Drawing.Size(367, 19)
        Me.lNavn.TabIndex = 3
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
        Me._Label4_0.Location = New System.Drawing.Point(10, 105)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_0.Size = New System.Drawing.Size(49, 14)
        Me._Label4_0.TabIndex = 8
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
        Me._Label3_0.Location = New System.Drawing.Point(1, 85)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(58, 14)
        Me._Label3_0.TabIndex = 6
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
        Me._Label2_0.Location = New System.Drawing.Point(1, 65)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(58, 14)
        Me._Label2_0.TabIndex = 4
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
        Me._Label1_0.Location = New System.Drawing.Point(27, 45)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(32, 14)
        Me._Label1_0.TabIndex = 2
        Me._Label1_0.Text = "Navn"
        Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(364, 167)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 6
        Me.AvbrytPB.Text = "Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(283, 167)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 5
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'cboAddFielsToRemittance
        '
        Me.cboAddFielsToRemittance.AutoSize = True
        Me.cboAddFielsToRemittance.DockingControl = Nothing
        Me.cboAddFielsToRemittance.Location = New System.Drawing.Point(283, 143)
        Me.cboAddFielsToRemittance.Name = "cboAddFielsToRemittance"
        Me.cboAddFielsToRemittance.Size = New System.Drawing.Size(77, 18)
        Me.cboAddFielsToRemittance.TabIndex = 4
        Me.cboAddFielsToRemittance.Text = "Add file(s)"
        Me.cboAddFielsToRemittance.UseVisualStyleBackColor = True
        '
        'cobSpecialist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cobSpecialist, True)
        Me.cobSpecialist.BackColor = System.Drawing.SystemColors.Window
        Me.cobSpecialist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cobSpecialist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cobSpecialist, OPUS.UI.General.FieldType.Text)
        Me.cobSpecialist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cobSpecialist.IntegralHeight = False
        Me.cobSpecialist.Location = New System.Drawing.Point(62, 53)
        Me.ErrorProvider.SetMaxSize(Me.cobSpecialist, 0)
        Me.ErrorProvider.SetMinSize(Me.cobSpecialist, 0)
        Me.cobSpecialist.Name = "cobSpecialist"
        Me.cobSpecialist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cobSpecialist.Size = New System.Drawing.Size(117, 22)
        Me.cobSpecialist.TabIndex = 1
        Me.cobSpecialist.Visible = False
        '
        'pbHyg
        '
        Me.pbHyg.BackColor = System.Drawing.Color.Transparent
        Me.pbHyg.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbHyg.DockingControl = Nothing
        Me.pbHyg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbHyg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbHyg.Location = New System.Drawing.Point(312, 14)
        Me.pbHyg.Name = "pbHyg"
        Me.pbHyg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbHyg.Size = New System.Drawing.Size(117, 23)
        Me.pbHyg.TabIndex = 3
        Me.pbHyg.Text = "Get hygienist"
        Me.pbHyg.UseVisualStyleBackColor = False
        '
        'lblHenvisningsDato
        '
        Me.lblHenvisningsDato.AutoSize = True
        Me.lblHenvisningsDato.BorderColor = System.Drawing.Color.Black
        Me.lblHenvisningsDato.BorderWidth = 1
        Me.lblHenvisningsDato.Location = New System.Drawing.Point(7, 146)
        Me.lblHenvisningsDato.Name = "lblHenvisningsDato"
        Me.lblHenvisningsDato.Size = New System.Drawing.Size(67, 14)
        Me.lblHenvisningsDato.TabIndex = 7
        Me.lblHenvisningsDato.Text = "Dato henvist"
        Me.lblHenvisningsDato.Visible = False
        '
        'dtpHenvisningsDato
        '
        Me.dtpHenvisningsDato.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHenvisningsDato.Location = New System.Drawing.Point(110, 144)
        Me.dtpHenvisningsDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.MinDate = New Date(1968, 3, 30, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.Name = "dtpHenvisningsDato"
        Me.dtpHenvisningsDato.Size = New System.Drawing.Size(100, 20)
        Me.dtpHenvisningsDato.TabIndex = 8
        Me.dtpHenvisningsDato.Value = New Date(2024, 1, 1, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.Visible = False
        '
        'frmMottaHenvisning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(451, 202)
        Me.Controls.Add(Me.dtpHenvisningsDato)
        Me.Controls.Add(Me.lblHenvisningsDato)
        Me.Controls.Add(Me.cboAddFielsToRemittance)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(493, 318)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMottaHenvisning"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Motta henvisning"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents cboAddFielsToRemittance As OPUS.UI.General.OpusCheckBox
    Public WithEvents pbHyg As OPUS.UI.General.OpusButton
    Public WithEvents cobSpecialist As OPUS.UI.General.OpusComboBox
    Friend WithEvents lblHenvisningsDato As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpHenvisningsDato As OPUS.UI.General.OpusDateTimePickerNullable
End Class
