' Left out (App.vbproj): frmMain_Load, moved whole out of frmMain.3.vb. It waits for 022's
' EconomyController.CreateLANVIVIOAccounts/CreateSIEAccounts (the account plans they create stand nowhere)
' and for frmMain.InitDataGridView.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Data.Extensions
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Facade
Imports OPUS.Data.Main
Imports OPUS.[Global]
Imports System.Drawing


Namespace OPUS.Kassa
Partial Friend Class frmMain
	Inherits OPUS.UI.General.frmBase


    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Assign Translations
        Translate()

        'Load grids
        AddHandler OpusGlobal.Instance.ActiveBusinessRefreshed, AddressOf RefreshData
        AddHandler OpusGlobal.Instance.ActiveBusinessChanged, AddressOf RefreshData
        InitGrid()
        InitDataGridView()

        'Läs in knapparna i switchtabellen
        InitButtons()

        'Lägg till LANVIVIO konton om saknas
        If OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Booking Then
            ' The account plan is created before anything is listed, so the transactions can be
            ' matched to accounts. Booking economies get LANVIVIO accounts, and all others get SIE
            ' accounts.
            OPUS.BusinessLogic.Facade.Economy.CreateLANVIVIOAccounts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID)
        Else
            OPUS.BusinessLogic.Facade.Economy.CreateSIEAccounts(CType(OpusGlobal.Instance.ActiveBusiness, BusinessBase).BLID)
        End If

        Me.Text = LoadResString(1901)

        If gsKund = "NO" Then
            ' Norwegian customers get the same first-of-month date, built as "01.MM.yyyy". In
            ' VB6.Format, "mm" means month here because no hour part comes before it, and CDate
            ' parses the result with the current culture.
            SSDateComboFrom.Value = CDate("01." & VB6.Format(Now, "mm.yyyy"))
        Else
            ' Builds the first day of the current month as yyyy-MM-01. DateString is MM-dd-yyyy,
            ' so Right(…, 4) gives the year and Left(…, 3) gives "MM-", and "01" is appended.
            SSDateComboFrom.Value = CDate(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.DateString, 4) & "-" & Microsoft.VisualBasic.Left(Microsoft.VisualBasic.DateString, 3) & "01")
        End If
		' The time of day is kept here, but the query formats both ends as yyyymmdd, so every row
		' from today is still included.
		SSDateComboTom.Value = Now

        ' Labels and menus are adapted to the customer type. Any unlisted type gets an empty label
        ' and the name box moved left.
        Select Case gsKund
            Case "NO"
                mnuAterimport.Visible = False
                mnuMakulering.Visible = False
                mnuKvittojournal.Visible = False
                mnuAterutskrift.Visible = False
                mnuExport.Visible = False
                lblKstlAnsv.Text = LoadResString(135)
                InitButtonsNo()
            Case "HLL"
                lblKstlAnsv.Text = LoadResString(135)
                mnuExport.Text = LoadResString(920)
                mnuAvstamning.Visible = False
                mnuAterutskrift.Text = LoadResString(921)
                mnuAterimport.Visible = False
            Case "PTJC"
                lblKstlAnsv.Text = LoadResString(137)
                mnuExport.Text = LoadResString(924)
                mnuAterutskrift.Text = LoadResString(925)
            Case "PTJL"
                lblKstlAnsv.Text = LoadResString(137)
                ' Positions are given in twips and converted to pixels for the current screen.
                txtAnsvar.Left = VB6.TwipsToPixelsX(1320)
                mnuExport.Text = LoadResString(924)
                mnuAterutskrift.Text = LoadResString(925)
            Case Else
                lblKstlAnsv.Text = ""
                txtAnsvar.Left = VB6.TwipsToPixelsX(840)
                mnuExport.Text = LoadResString(920)
        End Select
        txtAnsvar.Text = gsCostCenter
        txtNamn.Text = gsName

        ' All types except NO lose the sale, receipt and other-income and other-expense buttons.
        ' The next Select then enables or renames buttons per type.
        Select Case gsKund
            Case "NO"
            Case Else
                ChkBtnSell.Visible = False
                ChkBtnReceipt.Visible = False

                ChkBtnOtherIncome.Visible = False
                ChkBtnOtherExpenses.Visible = False
        End Select

        Select Case gsKund
            Case "NO"
                ' NO customers cannot use Buy but do get Sell and Receipt.
                ChkBtnBuy.Enabled = False
                ChkBtnSell.Visible = True
                ChkBtnReceipt.Visible = True

                ChkBtnOtherIncome.Visible = False
                ChkBtnOtherExpenses.Visible = False
                ChkBtnDeposit.Text = LoadResString(74)
            Case "PTJC"
                ChkBtnDeposit.Text = LoadResString(923)
            Case "PTJL"
                ChkBtnDeposit.Text = LoadResString(923)
            Case "HLL"
                ' HLL customers can buy but cannot deposit, withdraw or set a starting amount.
                ChkBtnBuy.Enabled = True
                ChkBtnDepositWithdraw.Enabled = False
                ChkBtnStartingAmount.Enabled = False
        End Select
        ' The list is loaded last so it uses the date range and labels set above.
        LaddaÖversikt()


    End Sub

End Class
End Namespace
