' InngGiro2's designer part: its control fields (InngGiro2.*.vb) laid out as its code uses them (Translate,
' InitializeTabPages, IniDV's 27 grid columns, InngGiro2_Load's layout); its handlers, which carry no Handles clause,
' are attached here; the RefreshDentalForms handler that Closing/FormClosed remove is attached in the constructor (and
' removed on Disposed too, for a form disposed unshown); _opusGlobal (read by Translate and IniDV, set nowhere) is set
' as frm_NAV0807_2019 sets it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InngGiro2
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        _opusGlobal = OPUS.[Global].OpusGlobal.Instance()
        InitializeComponent()
        AddHandler OPUS.Global.OpusGlobal.Instance.RefreshDentalForms, AddressOf RefreshDentalForms
        AddHandler Me.Disposed, Sub() RemoveHandler OPUS.Global.OpusGlobal.Instance.RefreshDentalForms, AddressOf RefreshDentalForms
    End Sub

    Friend WithEvents pnlProvider As System.Windows.Forms.Panel
    Friend WithEvents pnlPatient As System.Windows.Forms.Panel
    Friend WithEvents pnlInvoices As System.Windows.Forms.Panel

    Private Sub InitializeComponent()
        Me.TopPanel = New OPUS.UI.General.OpusPanel
        Me.pnlProvider = New System.Windows.Forms.Panel
        Me.pnlPatient = New System.Windows.Forms.Panel
        Me.pnlInvoices = New System.Windows.Forms.Panel
        Me.DenneBehOpt = New OPUS.UI.General.OpusRadioButton
        Me.AlleBehOpt = New OPUS.UI.General.OpusRadioButton
        Me.rdioBtnActiveOrganisation = New OPUS.UI.General.OpusRadioButton
        Me.HentetPasOpt = New OPUS.UI.General.OpusRadioButton
        Me.AllePasOpt = New OPUS.UI.General.OpusRadioButton
        Me.rdioBtnAllInvoicesOpt = New OPUS.UI.General.OpusRadioButton
        Me.rdioBtnPatientInvoicesOpt = New OPUS.UI.General.OpusRadioButton
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.cboClinic = New OPUS.UI.General.OpusComboBox
        Me.cmdSearch0 = New OPUS.UI.General.OpusButton
        Me.cmdSearch1 = New OPUS.UI.General.OpusButton
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.cmdExcel = New OPUS.UI.General.OpusButton
        Me.LukkPB = New OPUS.UI.General.OpusButton
        Me.tabPaymentStatus = New OPUS.UI.General.OpusTabControlTransparent
        Me.tabStatus0 = New System.Windows.Forms.TabPage
        Me.tabStatus1 = New System.Windows.Forms.TabPage
        Me.tabStatus2 = New System.Windows.Forms.TabPage
        Me.tabStatus3 = New System.Windows.Forms.TabPage
        Me.tabStatus4 = New System.Windows.Forms.TabPage
        Me.tabStatus5 = New System.Windows.Forms.TabPage
        Me.tabStatus6 = New System.Windows.Forms.TabPage
        Me.DV = New System.Windows.Forms.DataGridView
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PurringPB = New OPUS.UI.General.OpusButton
        Me.BetAvtPB = New OPUS.UI.General.OpusButton
        Me.TapPB = New OPUS.UI.General.OpusButton
        Me.AKontoBetPB = New OPUS.UI.General.OpusButton
        Me.FullBetPB = New OPUS.UI.General.OpusButton
        Me.DelBetPB = New OPUS.UI.General.OpusButton
        Me.HistPB = New OPUS.UI.General.OpusButton
        Me.cmdExport = New OPUS.UI.General.OpusButton
        Me.mnuInngGiro2 = New OPUS.UI.General.OpusContextMenu
        Me.mVelgpas = New OPUS.UI.General.OpusMenuItem
        Me.mEndreForfall = New OPUS.UI.General.OpusMenuItem
        Me.mHistory = New OPUS.UI.General.OpusMenuItem
        Me.mInnfriFaktura = New OPUS.UI.General.OpusMenuItem
        Me.mInnfriFakturaPurre = New OPUS.UI.General.OpusMenuItem
        Me.mEndreRest = New System.Windows.Forms.MenuItem
        Me.mUndoExport = New System.Windows.Forms.MenuItem
        Me.mnuExport = New OPUS.UI.General.OpusContextMenu
        Me.mExportWithRules = New OPUS.UI.General.OpusMenuItem
        Me.mExportSelected = New OPUS.UI.General.OpusMenuItem
        Me.SuspendLayout()
        '
        'TopPanel: the provider, patient and invoice choices, the clinic list, search, print, Excel and close
        '
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Height = 47
        Me.TopPanel.Name = "TopPanel"
        Me.pnlProvider.SetBounds(0, 0, 150, 47)
        Me.pnlPatient.SetBounds(150, 0, 130, 47)
        Me.pnlInvoices.SetBounds(280, 0, 130, 47)
        Me.DenneBehOpt.SetBounds(2, 2, 145, 15)
        Me.DenneBehOpt.Name = "DenneBehOpt"
        Me.DenneBehOpt.Checked = True
        Me.AlleBehOpt.SetBounds(2, 16, 145, 15)
        Me.AlleBehOpt.Name = "AlleBehOpt"
        Me.rdioBtnActiveOrganisation.SetBounds(2, 30, 145, 15)
        Me.rdioBtnActiveOrganisation.Name = "rdioBtnActiveOrganisation"
        Me.HentetPasOpt.SetBounds(2, 2, 125, 15)
        Me.HentetPasOpt.Name = "HentetPasOpt"
        Me.AllePasOpt.SetBounds(2, 16, 125, 15)
        Me.AllePasOpt.Name = "AllePasOpt"
        Me.AllePasOpt.Checked = True
        Me.rdioBtnAllInvoicesOpt.SetBounds(2, 2, 125, 15)
        Me.rdioBtnAllInvoicesOpt.Name = "rdioBtnAllInvoicesOpt"
        Me.rdioBtnAllInvoicesOpt.Checked = True
        Me.rdioBtnPatientInvoicesOpt.SetBounds(2, 16, 125, 15)
        Me.rdioBtnPatientInvoicesOpt.Name = "rdioBtnPatientInvoicesOpt"
        Me.pnlProvider.Controls.AddRange(New System.Windows.Forms.Control() {Me.DenneBehOpt, Me.AlleBehOpt, Me.rdioBtnActiveOrganisation})
        Me.pnlPatient.Controls.AddRange(New System.Windows.Forms.Control() {Me.HentetPasOpt, Me.AllePasOpt})
        Me.pnlInvoices.Controls.AddRange(New System.Windows.Forms.Control() {Me.rdioBtnAllInvoicesOpt, Me.rdioBtnPatientInvoicesOpt})
        Me.Label1.SetBounds(415, 4, 60, 15)
        Me.Label1.Name = "Label1"
        Me.cboClinic.SetBounds(96, 22, 200, 21)
        Me.cboClinic.Name = "cboClinic"
        Me.cboClinic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClinic.Visible = False
        Me.cmdSearch0.SetBounds(480, 0, 90, 23)
        Me.cmdSearch0.Name = "cmdSearch0"
        Me.cmdSearch0.Visible = False
        Me.cmdSearch1.SetBounds(575, 0, 90, 23)
        Me.cmdSearch1.Name = "cmdSearch1"
        Me.cmdExcel.SetBounds(780, 0, 24, 23)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Text = "Excel"
        Me.cmdExcel.Visible = False
        Me.cmdPrint.SetBounds(680, 0, 24, 23)
        Me.cmdPrint.Name = "cmdPrint"
        Me.LukkPB.SetBounds(704, 0, 70, 23)
        Me.LukkPB.Name = "LukkPB"
        Me.TopPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlProvider, Me.pnlPatient, Me.pnlInvoices, Me.Label1, _
            Me.cboClinic, Me.cmdSearch0, Me.cmdSearch1, Me.cmdPrint, Me.cmdExcel, Me.LukkPB})
        '
        'DV: the invoices, 27 columns (IniDV sets them up by index); Column7 and Column11 are the two Load hides
        '
        Me.DV.Name = "DV"
        Me.DV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DV.AllowUserToAddRows = False
        Me.DV.AllowUserToDeleteRows = False
        For k As Integer = 0 To 26
            Dim col As System.Windows.Forms.DataGridViewTextBoxColumn
            If k = 7 Then
                col = Me.Column7
            ElseIf k = 11 Then
                col = Me.Column11
            Else
                col = New System.Windows.Forms.DataGridViewTextBoxColumn
            End If
            col.Name = "Column" & k
            Me.DV.Columns.Add(col)
        Next
        '
        'tabPaymentStatus: all invoices, then one tab per reminder status (InitializeTabPages names them), and the history tab
        '
        Me.tabPaymentStatus.SetBounds(0, 47, 870, 425)
        Me.tabPaymentStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or _
            System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tabPaymentStatus.Name = "tabPaymentStatus"
        Dim pages As System.Windows.Forms.TabPage() = {Me.tabStatus0, Me.tabStatus1, Me.tabStatus2, Me.tabStatus3, Me.tabStatus4, Me.tabStatus5, Me.tabStatus6}
        For k As Integer = 0 To pages.Length - 1
            pages(k).Name = "tabStatus" & k
            pages(k).Text = pages(k).Name
        Next
        Me.tabPaymentStatus.TabPages.AddRange(pages)
        Me.tabStatus0.Controls.Add(Me.DV)
        '
        'The buttons under the list
        '
        Dim buttons As OPUS.UI.General.OpusButton() = {Me.FullBetPB, Me.AKontoBetPB, Me.DelBetPB, Me.TapPB, Me.PurringPB, Me.BetAvtPB, Me.HistPB, Me.cmdExport}
        Dim names As String() = {"FullBetPB", "AKontoBetPB", "DelBetPB", "TapPB", "PurringPB", "BetAvtPB", "HistPB", "cmdExport"}
        For k As Integer = 0 To buttons.Length - 1
            buttons(k).Name = names(k)
            buttons(k).SetBounds(4 + k * 106, 477, 102, 25)
            buttons(k).Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Next
        '
        'mnuInngGiro2 (the list's menu) and mnuExport (the export button's menu)
        '
        Me.mnuInngGiro2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mVelgpas, Me.mEndreForfall, Me.mHistory, _
            Me.mInnfriFaktura, Me.mInnfriFakturaPurre, Me.mEndreRest, Me.mUndoExport})
        Me.mnuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mExportWithRules, Me.mExportSelected})
        '
        'InngGiro2
        '
        Me.ClientSize = New System.Drawing.Size(870, 507)
        Me.Controls.Add(Me.tabPaymentStatus)
        Me.Controls.AddRange(buttons)
        Me.Controls.Add(Me.TopPanel)
        Me.KeyPreview = True
        Me.Name = "InngGiro2"
        Me.ResumeLayout(False)
        '
        'The handlers the code holds
        '
        AddHandler Me.Load, AddressOf InngGiro2_Load
        AddHandler Me.Closing, AddressOf InngGiro2_Closing
        AddHandler Me.Closed, AddressOf InngGiro2_Closed
        AddHandler Me.FormClosed, AddressOf InngGiro2_FormClosed
        AddHandler Me.KeyDown, AddressOf InngGiro2_KeyDown
        AddHandler Me.DenneBehOpt.CheckedChanged, AddressOf DenneBehOpt_CheckedChanged
        AddHandler Me.rdioBtnActiveOrganisation.CheckedChanged, AddressOf ActiveOrganisationOpt_CheckedChanged
        AddHandler Me.HentetPasOpt.CheckedChanged, AddressOf HentetPasOpt_CheckedChanged
        AddHandler Me.AllePasOpt.CheckedChanged, AddressOf AllePasOpt_CheckedChanged
        AddHandler Me.cboClinic.SelectedIndexChanged, AddressOf cboClinic_SelectedIndexChanged
        AddHandler Me.cmdSearch0.Click, AddressOf cmdSearch0_Click
        AddHandler Me.cmdSearch1.Click, AddressOf cmdSearch1_Click
        AddHandler Me.LukkPB.Click, AddressOf LukkPB_Click
        AddHandler Me.TapPB.MouseDown, AddressOf TapPB_MouseDown
        AddHandler Me.BetAvtPB.Click, AddressOf BetAvtPB_Click
        AddHandler Me.cmdExport.Click, AddressOf cmdExport_Click
        AddHandler Me.tabPaymentStatus.SelectedIndexChanged, AddressOf tabPaymentStatus_SelectedIndexChanged
        AddHandler Me.DV.CellClick, AddressOf DV_CellClick
        AddHandler Me.DV.CellEnter, AddressOf DV_CellEnter
        AddHandler Me.DV.CellDoubleClick, AddressOf DV_CellDoubleClick
        AddHandler Me.DV.ColumnHeaderMouseClick, AddressOf DV_ColumnHeaderMouseClick
        AddHandler Me.DV.MouseUp, AddressOf DV_MouseUp
        AddHandler Me.mVelgpas.Popup, AddressOf mVelgpas_Popup
        AddHandler Me.mVelgpas.Click, AddressOf mVelgpas_Click
        AddHandler Me.mInnfriFaktura.Popup, AddressOf mInnfriFaktura_Popup
        AddHandler Me.mInnfriFaktura.Click, AddressOf mInnfriFaktura_Click
        AddHandler Me.mInnfriFakturaPurre.Popup, AddressOf mInnfriFakturaPurre_Popup
        AddHandler Me.mInnfriFakturaPurre.Click, AddressOf mInnfriFakturaPurre_Click
        AddHandler Me.mEndreRest.Click, AddressOf mEndreRest_Click
        AddHandler Me.mEndreForfall.Popup, AddressOf mEndreForfall_Popup
        AddHandler Me.mEndreForfall.Click, AddressOf mEndreForfall_Click
        AddHandler Me.mHistory.Click, AddressOf mHistory_Click
        ' The payment buttons (RegBet), the list print and its Excel export, the reminder run, and the regress payment OpusGlobal asks for.
        AddHandler Me.FullBetPB.Click, AddressOf FullBetPB_Click
        AddHandler Me.DelBetPB.Click, AddressOf DelBetPB_Click
        AddHandler Me.AKontoBetPB.Click, AddressOf AKontoBetPB_Click
        AddHandler Me.TapPB.Click, AddressOf TapPB_Click
        AddHandler Me.cmdPrint.Click, AddressOf cmdPrint_Click
        AddHandler Me.PurringPB.Click, AddressOf PurringPB_Click
        AddHandler Me.cmdExcel.Click, AddressOf cmdExcel_Click
        ' The undo of an export (the grid's menu) and the all-providers view.
        AddHandler Me.mUndoExport.Click, AddressOf mUndoExport_Click
        AddHandler Me.AlleBehOpt.CheckedChanged, AddressOf AlleBehOpt_CheckedChanged
        OPUS.Global.OpusGlobal.Instance.RegisterRegressPayment = AddressOf RegisterRegressPayment
    End Sub
#End Region
End Class
