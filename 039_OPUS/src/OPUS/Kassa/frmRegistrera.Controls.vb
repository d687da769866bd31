' Declares part of the registration form's control fields and a cancel handler that resets
' whichever tab is currently selected. The fields are WithEvents, so handlers in the class can
' bind to them through Handles clauses. The cancel handler reads the selected tab page and
' dispatches to that page's own init routine.
Imports OPUS.UI.General
Imports OPUS.BA.BAClient

Imports OpusGlobal
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic

Namespace OPUS.Kassa
Partial Friend Class frmRegistrera
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Labels and text boxes for the Ovriga entry group, paired by their shared name suffix.
    ''' </summary>
    Public WithEvents lblAnsvarOvriga As System.Windows.Forms.Label
    Public WithEvents lblNamnOvriga As System.Windows.Forms.Label
    Public WithEvents lblDatumOvriga As System.Windows.Forms.Label
    Public WithEvents lblKontoOvriga As System.Windows.Forms.Label
    Public WithEvents lblBeloppOvriga As System.Windows.Forms.Label
    Public WithEvents lblTextOvriga As System.Windows.Forms.Label
    Public WithEvents txtAnsvarOvriga As System.Windows.Forms.TextBox
    Public WithEvents txtNamnOvriga As System.Windows.Forms.TextBox
    Public WithEvents txtBeloppOvriga As System.Windows.Forms.TextBox
    Public WithEvents txtTextOvriga As System.Windows.Forms.TextBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Four radio buttons distinguished only by their trailing index, 0 to 3, and sharing the
    ''' optBetalKost prefix.
    ''' </summary>
    Public WithEvents _optBetalKost_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optBetalKost_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optBetalKost_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optBetalKost_3 As System.Windows.Forms.RadioButton
    Public WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Desk labels caption the Change text boxes declared just below them, matched by field:
    ''' responsibility, name, amount and text.
    ''' </summary>
    Public WithEvents lblResponsibilityDesk As System.Windows.Forms.Label
    Public WithEvents lblNameDesk As System.Windows.Forms.Label
    Public WithEvents lblAmountDesk As System.Windows.Forms.Label
    Public WithEvents lblTextDesk As System.Windows.Forms.Label
    Public WithEvents txtAnsvarChange As System.Windows.Forms.TextBox
    Public WithEvents txtNamnChange As System.Windows.Forms.TextBox
    Public WithEvents txtBeloppChange As System.Windows.Forms.TextBox
    Public WithEvents txtTextChange As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Public WithEvents TextBox4 As System.Windows.Forms.TextBox
    Public WithEvents txtInngSaldoKonto As System.Windows.Forms.TextBox

    Private Sub cboBenämningFörs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Resets only the tab being shown. The selected page's Name is compared with each known tab
    ''' page's Name, and the first match calls that page's init routine. For example, with the
    ''' purchase tab selected, only pInitInköp runs. A selected tab whose name matches none of the
    ''' five cases is left untouched. A tab must be selected, because SelectedTab.Name is read
    ''' without a check.
    ''' </summary>
    Private Sub cmdAvbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAvbryt.Click

        Select Case SSTabRegistrera.SelectedTab.Name

            Case _SSTabRegistrera_Purchase.Name
                pInitInköp()

            Case _SSTabRegistrera_OtherIncome.Name
                pInitIntäkter()

            ' The deposit/withdrawal tab is reset by pInitKostnader and the starting-amount tab by
            ' pInitOvriga, so routine names do not mirror tab names.
            Case _SSTabRegistrera_DepositWithdrawal.Name
                pInitKostnader()

            Case _SSTabRegistrera_StartingAmount.Name
                pInitOvriga()

            Case _SSTabRegistrera_ChangeAmount.Name
                pInitChange()

        End Select

    End Sub


End Class
End Namespace
