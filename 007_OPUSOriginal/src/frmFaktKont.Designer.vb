' frmFaktKont's designer part, what its callers need (the controls MainOpus.StartBetaling
' and StartFakturering show, hide and read, the recall interval BetAvt reads, the list of lines, cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaktKont
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents grdLinjer As System.Windows.Forms.DataGridView
    Public WithEvents lbl As System.Windows.Forms.Label
    Public WithEvents lBel As System.Windows.Forms.Label
    Public WithEvents picD As System.Windows.Forms.PictureBox
    Public WithEvents lblRecallIntervall As System.Windows.Forms.Label
    Public WithEvents txtRecallIntervall As System.Windows.Forms.TextBox
    Public WithEvents chkSpes As System.Windows.Forms.CheckBox
    Public WithEvents chkJr As System.Windows.Forms.CheckBox
    Public WithEvents chkFaktGebyr As System.Windows.Forms.CheckBox
    Public WithEvents _Optbet_0 As System.Windows.Forms.RadioButton
    Public WithEvents _Optbet_1 As System.Windows.Forms.RadioButton
    Public WithEvents _Optbet_2 As System.Windows.Forms.RadioButton
    Public WithEvents cboType As System.Windows.Forms.ComboBox
    Public WithEvents cmdGet As System.Windows.Forms.Button
    Public WithEvents pbOK As System.Windows.Forms.Button
    Public WithEvents pbBetal As System.Windows.Forms.Button
    Public WithEvents DelbetPB As System.Windows.Forms.Button
    Public WithEvents ForskuddPB As System.Windows.Forms.Button
    Public WithEvents pbAkonto As System.Windows.Forms.Button
    Public WithEvents pbBetAvt As System.Windows.Forms.Button
    Public WithEvents btnInvoiceExport As System.Windows.Forms.Button
    Public WithEvents AvbrytPB As System.Windows.Forms.Button
    Public WithEvents Optbet As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grdLinjer = New System.Windows.Forms.DataGridView
        Me.lbl = New System.Windows.Forms.Label
        Me.lBel = New System.Windows.Forms.Label
        Me.picD = New System.Windows.Forms.PictureBox
        Me.lblRecallIntervall = New System.Windows.Forms.Label
        Me.txtRecallIntervall = New System.Windows.Forms.TextBox
        Me.chkSpes = New System.Windows.Forms.CheckBox
        Me.chkJr = New System.Windows.Forms.CheckBox
        Me.chkFaktGebyr = New System.Windows.Forms.CheckBox
        Me._Optbet_0 = New System.Windows.Forms.RadioButton
        Me._Optbet_1 = New System.Windows.Forms.RadioButton
        Me._Optbet_2 = New System.Windows.Forms.RadioButton
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.cmdGet = New System.Windows.Forms.Button
        Me.pbOK = New System.Windows.Forms.Button
        Me.pbBetal = New System.Windows.Forms.Button
        Me.DelbetPB = New System.Windows.Forms.Button
        Me.ForskuddPB = New System.Windows.Forms.Button
        Me.pbAkonto = New System.Windows.Forms.Button
        Me.pbBetAvt = New System.Windows.Forms.Button
        Me.btnInvoiceExport = New System.Windows.Forms.Button
        Me.AvbrytPB = New System.Windows.Forms.Button
        Me.Optbet = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLinjer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Optbet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdLinjer
        '
        Me.grdLinjer.Location = New System.Drawing.Point(8, 8)
        Me.grdLinjer.Name = "grdLinjer"
        Me.grdLinjer.Size = New System.Drawing.Size(520, 200)
        Me.grdLinjer.TabIndex = 0
        Me.grdLinjer.ReadOnly = True
        Me.grdLinjer.AllowUserToAddRows = False
        Me.grdLinjer.AllowUserToDeleteRows = False
        Me.grdLinjer.RowHeadersVisible = False
        Me.grdLinjer.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        '
        'lbl
        '
        Me.lbl.Location = New System.Drawing.Point(8, 218)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(60, 17)
        Me.lbl.TabIndex = 1
        Me.lbl.Text = "Sum"
        '
        'lBel
        '
        Me.lBel.Location = New System.Drawing.Point(72, 218)
        Me.lBel.Name = "lBel"
        Me.lBel.Size = New System.Drawing.Size(100, 17)
        Me.lBel.TabIndex = 2
        Me.lBel.Text = "0,00"
        Me.lBel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picD
        '
        Me.picD.Location = New System.Drawing.Point(180, 214)
        Me.picD.Name = "picD"
        Me.picD.Size = New System.Drawing.Size(24, 24)
        Me.picD.TabIndex = 3
        '
        'lblRecallIntervall
        '
        Me.lblRecallIntervall.Location = New System.Drawing.Point(216, 218)
        Me.lblRecallIntervall.Name = "lblRecallIntervall"
        Me.lblRecallIntervall.Size = New System.Drawing.Size(120, 17)
        Me.lblRecallIntervall.TabIndex = 4
        Me.lblRecallIntervall.Text = "Innkalling (mnd)"
        Me.lblRecallIntervall.Visible = False
        '
        'txtRecallIntervall
        '
        Me.txtRecallIntervall.Location = New System.Drawing.Point(340, 214)
        Me.txtRecallIntervall.Name = "txtRecallIntervall"
        Me.txtRecallIntervall.Size = New System.Drawing.Size(40, 20)
        Me.txtRecallIntervall.TabIndex = 5
        Me.txtRecallIntervall.Visible = False
        '
        'chkSpes
        '
        Me.chkSpes.Location = New System.Drawing.Point(8, 244)
        Me.chkSpes.Name = "chkSpes"
        Me.chkSpes.Size = New System.Drawing.Size(120, 17)
        Me.chkSpes.TabIndex = 6
        Me.chkSpes.Text = "Spesifisert"
        '
        'chkJr
        '
        Me.chkJr.Location = New System.Drawing.Point(136, 244)
        Me.chkJr.Name = "chkJr"
        Me.chkJr.Size = New System.Drawing.Size(120, 17)
        Me.chkJr.TabIndex = 7
        Me.chkJr.Text = "Journal"
        '
        'chkFaktGebyr
        '
        Me.chkFaktGebyr.Location = New System.Drawing.Point(264, 244)
        Me.chkFaktGebyr.Name = "chkFaktGebyr"
        Me.chkFaktGebyr.Size = New System.Drawing.Size(120, 17)
        Me.chkFaktGebyr.TabIndex = 8
        Me.chkFaktGebyr.Text = "Fakturagebyr"
        Me.chkFaktGebyr.Enabled = False
        '
        '_Optbet_0
        '
        Me.Optbet.SetIndex(Me._Optbet_0, CType(0, Short))
        Me._Optbet_0.Location = New System.Drawing.Point(8, 268)
        Me._Optbet_0.Name = "_Optbet_0"
        Me._Optbet_0.Size = New System.Drawing.Size(90, 17)
        Me._Optbet_0.TabIndex = 9
        Me._Optbet_0.Text = "Faktura"
        '
        '_Optbet_1
        '
        Me.Optbet.SetIndex(Me._Optbet_1, CType(1, Short))
        Me._Optbet_1.Location = New System.Drawing.Point(104, 268)
        Me._Optbet_1.Name = "_Optbet_1"
        Me._Optbet_1.Size = New System.Drawing.Size(90, 17)
        Me._Optbet_1.TabIndex = 10
        Me._Optbet_1.Text = "Kontant"
        '
        '_Optbet_2
        '
        Me.Optbet.SetIndex(Me._Optbet_2, CType(2, Short))
        Me._Optbet_2.Location = New System.Drawing.Point(200, 268)
        Me._Optbet_2.Name = "_Optbet_2"
        Me._Optbet_2.Size = New System.Drawing.Size(90, 17)
        Me._Optbet_2.TabIndex = 11
        Me._Optbet_2.Text = "Kort"
        '
        'cboType
        '
        Me.cboType.Location = New System.Drawing.Point(300, 266)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(130, 21)
        Me.cboType.TabIndex = 12
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Enabled = False
        '
        'cmdGet
        '
        Me.cmdGet.Location = New System.Drawing.Point(436, 265)
        Me.cmdGet.Name = "cmdGet"
        Me.cmdGet.Size = New System.Drawing.Size(92, 23)
        Me.cmdGet.TabIndex = 13
        Me.cmdGet.Text = "Hent"
        Me.cmdGet.Enabled = False
        '
        'pbOK
        '
        Me.pbOK.Location = New System.Drawing.Point(8, 300)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(80, 23)
        Me.pbOK.TabIndex = 14
        Me.pbOK.Text = "&OK"
        '
        'pbBetal
        '
        Me.pbBetal.Location = New System.Drawing.Point(92, 300)
        Me.pbBetal.Name = "pbBetal"
        Me.pbBetal.Size = New System.Drawing.Size(80, 23)
        Me.pbBetal.TabIndex = 15
        Me.pbBetal.Text = "&Betal"
        '
        'DelbetPB
        '
        Me.DelbetPB.Location = New System.Drawing.Point(176, 300)
        Me.DelbetPB.Name = "DelbetPB"
        Me.DelbetPB.Size = New System.Drawing.Size(80, 23)
        Me.DelbetPB.TabIndex = 16
        Me.DelbetPB.Text = "Delbetaling"
        Me.DelbetPB.Visible = False
        Me.DelbetPB.Enabled = False
        '
        'ForskuddPB
        '
        Me.ForskuddPB.Location = New System.Drawing.Point(260, 300)
        Me.ForskuddPB.Name = "ForskuddPB"
        Me.ForskuddPB.Size = New System.Drawing.Size(80, 23)
        Me.ForskuddPB.TabIndex = 17
        Me.ForskuddPB.Text = "Forskudd"
        Me.ForskuddPB.Visible = False
        Me.ForskuddPB.Enabled = False
        '
        'pbAkonto
        '
        Me.pbAkonto.Location = New System.Drawing.Point(176, 328)
        Me.pbAkonto.Name = "pbAkonto"
        Me.pbAkonto.Size = New System.Drawing.Size(80, 23)
        Me.pbAkonto.TabIndex = 18
        Me.pbAkonto.Text = "A konto"
        Me.pbAkonto.Enabled = False
        '
        'pbBetAvt
        '
        Me.pbBetAvt.Location = New System.Drawing.Point(260, 328)
        Me.pbBetAvt.Name = "pbBetAvt"
        Me.pbBetAvt.Size = New System.Drawing.Size(80, 23)
        Me.pbBetAvt.TabIndex = 19
        Me.pbBetAvt.Text = "Bet.avtale"
        Me.pbBetAvt.Enabled = False
        '
        'btnInvoiceExport
        '
        Me.btnInvoiceExport.Location = New System.Drawing.Point(344, 328)
        Me.btnInvoiceExport.Name = "btnInvoiceExport"
        Me.btnInvoiceExport.Size = New System.Drawing.Size(100, 23)
        Me.btnInvoiceExport.TabIndex = 20
        Me.btnInvoiceExport.Text = "Eksport"
        Me.btnInvoiceExport.Enabled = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.Location = New System.Drawing.Point(448, 300)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.Size = New System.Drawing.Size(80, 23)
        Me.AvbrytPB.TabIndex = 21
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmFaktKont
        '
        Me.AcceptButton = Me.pbOK
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(536, 360)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.btnInvoiceExport)
        Me.Controls.Add(Me.pbBetAvt)
        Me.Controls.Add(Me.pbAkonto)
        Me.Controls.Add(Me.ForskuddPB)
        Me.Controls.Add(Me.DelbetPB)
        Me.Controls.Add(Me.pbBetal)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.cmdGet)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me._Optbet_2)
        Me.Controls.Add(Me._Optbet_1)
        Me.Controls.Add(Me._Optbet_0)
        Me.Controls.Add(Me.chkFaktGebyr)
        Me.Controls.Add(Me.chkJr)
        Me.Controls.Add(Me.chkSpes)
        Me.Controls.Add(Me.txtRecallIntervall)
        Me.Controls.Add(Me.lblRecallIntervall)
        Me.Controls.Add(Me.picD)
        Me.Controls.Add(Me.lBel)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.grdLinjer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFaktKont"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Faktura"
        CType(Me.Optbet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLinjer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
