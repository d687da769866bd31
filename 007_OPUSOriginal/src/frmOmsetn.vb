' Part of a Windows Forms turnover screen that sets up its filter controls, finds a folder for SIE
' files and shows the history of earlier transfers. The constructor builds the designer controls,
' translates the form and applies permissions, then gives an EconomyController a billing search
' permission and a system setting. Last, it reads the cash-daybook setting, which may hide
' cmdEvlevan. The history button opens frmOverfor modally with a link back to this form. After it
' closes, the ProgRegn and IsBellaren checks pick which history loader runs and whether the
' checkboxes, grid splits and date pickers are reset.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.DatabaseQuery
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.ApplicationServices
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Rome.Service
Imports OpusBusinessLogicServices = OPUS.BusinessLogic.Services
Imports OPUS.BusinessLogic.Services
Imports OPUS.Main
Imports OPUS.GalbemexLink
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase
    Public WithEvents cmdEvlevan As OPUS.UI.General.OpusButton
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents chkEjRefDato As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboKlinikk As OPUS.UI.General.OpusComboBox
    Public WithEvents cmdHistorik As OPUS.UI.General.OpusButton
    Public WithEvents chkTOM As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVisDag As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkVisNavn As OPUS.UI.General.OpusCheckBox
    Public WithEvents KlinikkOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FellesOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents EgetOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents LukkPB As OPUS.UI.General.OpusButton
    Public WithEvents OverførPB As OPUS.UI.General.OpusButton
    Public WithEvents VelgPB As OPUS.UI.General.OpusButton
    Public WithEvents cboDato_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDato_0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblKlinikk As OPUS.UI.General.OpusLabel
    Public WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
    Public WithEvents cmdSettings As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Public WithEvents TotInnL As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents BottomPanel As System.Windows.Forms.Panel
    Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents btnAgresso As OPUS.UI.General.OpusButton

    Dim arrGrid As New OPUSXarrayDB
    Dim _IsInitialized As Boolean = False
    Private _opusGlobal As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance()
    Dim splitSIEFiles As Boolean = False
    Dim checkTransactionIsOk As Boolean = False
    Dim bKassadagbok As Boolean = False
    Dim _dummyEcoExportFileCreated As Boolean = False
    Dim _useKassadagbok As Boolean = True
    Dim _isAuthenticated As Boolean = False
    Private _IsAutomaticAgressoExport As Boolean = False
    Private Property IsAutomaticAgressoExport() As Boolean
        Get
            Return _IsAutomaticAgressoExport
        End Get
        Set(value As Boolean)
            _IsAutomaticAgressoExport = value
        End Set
    End Property
    Private _IsAutomaticEcoExport As Boolean = False
    Private Property IsAutomaticEcoExport() As Boolean
        Get
            Return _IsAutomaticEcoExport
        End Get
        Set(value As Boolean)
            _IsAutomaticEcoExport = value
        End Set
    End Property

    Private _adoCommandTimeout As Integer = 200
    Private _ecoExportFilePrefix As String = ""

    Private Sub GetKassadagbokSetting()
        ' Outside this case _useKassadagbok stays True and cmdEvlevan keeps its designer visibility.
        If OpusLang = 1 And GlbUseKasseDagbok Then
            Dim accounts As New clsAccounts
            accounts.GetByAccountingID(pubCID)

            _useKassadagbok = accounts.UseDailyCashRecord
            cmdEvlevan.Visible = _useKassadagbok
        End If
    End Sub
    ''' <summary>
    ''' Only cboDato_1 is handled, so changing the end date ticks chkTOM and changing cboDato_0 does
    ''' not. This handler never clears chkTOM.
    ''' </summary>
    Private Sub cboDato_Change(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cboDato_1.ValueChanged

        chkTOM.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    ''' <summary>
    ''' Ticking chkVisDag clears and locks chkVisNavn. Unticking chkVisDag only unlocks it, so the
    ''' user has to tick chkVisNavn again.
    ''' </summary>
    Private Sub chkVisDag_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkVisDag.CheckStateChanged

        If chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisNavn.Enabled = False
        Else
            chkVisNavn.Enabled = True
        End If

    End Sub



    ''' <summary>
    ''' The folder is chosen in this order: the stored client path, then C:\SIE (created if it is
    ''' missing), then the user's Documents folder. An empty string comes back when none of them
    ''' passes CheckPath.
    ''' </summary>
    Private Function GetSIEPath() As String
        Dim strBasePath As String
        _rallavikSetting = New OpusSetting(False)
        ' Setting 9000/13 is read per client computer, so each workstation can store its own path.
        Dim default_sie_importPath As String = CStr(_rallavikSetting.GetSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Client_Computer))

        Dim searchSI As String = ".SI"
        ' If the stored value names a file, everything from the last backslash on is cut off. For
        ' example, "D:\Eko\data.SIE" becomes "D:\Eko". The match is case-sensitive and ignores
        ' ".SI" at position 0.
        If default_sie_importPath.Length > 0 AndAlso default_sie_importPath.IndexOf(searchSI) > 0 Then
            default_sie_importPath = Strings.Left(default_sie_importPath, InStrRev(default_sie_importPath, "\") - 1)

        End If

        strBasePath = default_sie_importPath

        ' A blank setting and a folder that does not exist both fall back to C:\SIE.
        If Trim(strBasePath) = "" Then
            strBasePath = "C:\SIE"
            If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
        Else
            If Dir(strBasePath, vbDirectory) = "" Then
                strBasePath = "C:\SIE"
                If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
            End If
        End If

        ' When this returns empty, the message has already gone out, so callers must handle an
        ' empty path themselves.
        If Not CheckPath(strBasePath) Then
            strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If Not CheckPath(strBasePath) Then
                'Överkurs att visa ett meddelande? Eller låta programmet visa ett Access denied meddelande vid filskrivning?
                DisplayOrLogExportMessage("Du har inte tillgång till någon lagringsplats, kontakta systemansvarig!", False, True)
                strBasePath = ""
            End If
        End If

        Return strBasePath
    End Function
    ''' <summary>
    ''' Two fixed entries come first: resource 3301 with ItemData ALLE, and resource 3302 with
    ''' ItemData 1. After them comes each clinic whose Avdeling is not 0, ordered by Navn and
    ''' carrying its KlinikkID.
    ''' </summary>
    Private Sub SetcboKlinikk()
        ' Because of On Error Resume Next, a failing step is passed over and the remaining steps
        ' still run.
        On Error Resume Next
        Dim InxN As Integer
        Dim RS As ADODB.Recordset

        RS = New ADODB.Recordset

        RS.Open("Select * From Klinik Where Avdeling <> 0 Order By Navn", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        cboKlinikk.Items.Clear()
        InxN = cboKlinikk.Items.Add(CStr(LoadResString(3301)))
        VB6.SetItemData(cboKlinikk, InxN, ALLE)
        InxN = cboKlinikk.Items.Add(CStr(LoadResString(3302)))
        VB6.SetItemData(cboKlinikk, InxN, 1)

        If Not RS.EOF Then
            Do While Not RS.EOF
                cboKlinikk.Items.Add(New VB6.ListBoxItem(RS("Navn").Value, CInt(RS("KlinikkID").Value)))
                Err.Clear()
                RS.MoveNext()
                ' Leaving the loop on a MoveNext error stops it from spinning on a recordset that
                ' cannot advance.
                If Err.Number <> 0 Then Exit Do
            Loop

            ' The first entry is selected only when at least one clinic row was read. Otherwise
            ' the list has no selection.
            cboKlinikk.SelectedIndex = 0
        End If

        RS.Close()
        RS = Nothing
    End Sub
    ''' <summary>
    ''' Formats the amount to two decimals and rebuilds it with a period as the separator, whatever
    ''' the culture. For example, "1234.5" under a comma culture becomes "1234,50", then "1234"
    ''' &amp; "." &amp; "50" gives "1234.50". Because Sum is ByRef, the caller's variable also
    ''' receives the formatted string.
    ''' </summary>
    Private Function M80ConvNumber(ByRef Sum As String) As Object
        Dim Tmp As String
        Dim RestBel As String

        Sum = VB6.Format(Sum, "###0.00")

        Tmp = Strings.Right(Sum, 2)
        RestBel = Mid(Sum, 1, Len(Sum) - 3) & "." & Tmp

        M80ConvNumber = RestBel
    End Function
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Translate()
        SetPermissions()

        economyController = New EconomyController
        ' The controller is told whether the user may search the master license under billing.
        economyController.HasPermissionSearchMasterLicense = OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.BILLING, OPUS.Main.Permission.SEARCH_MASTER_LICENSE)

        Dim specialCountySetting As New OpusSetting(False)
        ' System setting 8600/1 is read as an integer. It is kept in specialCounty and also passed
        ' to the controller.
        specialCounty = CInt(specialCountySetting.GetSetting(8600, 1, OPUS.Main.SettingType.SYSTEM))
        economyController.SpecialCounty = specialCounty

        ' This runs last because it may hide cmdEvlevan, which must already exist.
        GetKassadagbokSetting()
    End Sub
    ''' <summary>
    ''' FraDato and TilDato start at the DateTime default. They get real dates only when the history
    ''' calls below fill them.
    ''' </summary>
    Private Sub cmdHistorik_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdHistorik.Click
        Dim FraDato As DateTime
        Dim TilDato As DateTime

        Try
            ' ShowDialog blocks, so the branches below run only after frmOverfor has closed.
            Dim newEcoExport As New frmOverfor
            With newEcoExport
                .formOmsetn = Me
                .ShowDialog(Me)
            End With

            If ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren() Then
                'Egen metode for eksport av Klinikk fra kontroll til dbist. Se frmOverfor
            ElseIf ProgRegn9() Then
                NExportHistory(FraDato, TilDato)
            Else
                If ProgRegn5() Then
                    SwedishHistory(FraDato, TilDato)
                Else
                    ' An empty msOverforingsId means no transfer was chosen in the dialog, so
                    ' nothing is loaded and no controls change.
                    If msOverforingsId = "" Then Exit Sub
                    ' The transfer's rows (SExport, as frmOverfor lists them here) and its first and
                    ' last dates, which the pickers take below.
                    SwedishHistory(FraDato, TilDato)

                    ' These states match the day view that chkVisDag_CheckStateChanged would
                    ' produce. chkVisNavn is cleared and locked in the same way.
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkVisNavn.Enabled = False
                    FellesOpt.Checked = True

                    ' Only column 2 stays visible in the left split, captioned with resource 9.
                    ' That split is sized to the column width plus 35, and the right split takes
                    ' the rest of the grid width.
                    SS.Splits(0).DisplayColumns(0).Visible = False
                    SS.Splits(0).DisplayColumns(1).Visible = False
                    SS.Splits(0).DisplayColumns(2).Visible = True

                    SS.Columns(2).Caption = LoadResString(9)
                    SS.Splits(0).SplitSize = SS.Splits(0).DisplayColumns(2).Width + 35
                    SS.Splits(1).SplitSize = SS.Width - SS.Splits(0).SplitSize

                    SS.Splits(0).DisplayColumns(3).Visible = False

                    ' Setting cboDato_1 raises cboDato_Change, which ticks chkTOM again.
                    cboDato_0.Value = FraDato
                    cboDato_1.Value = TilDato
                End If
            End If

        Catch ex As Exception
            ' Errors from the dialog, the loaders or the grid setup all end here. Controls that
            ' were already changed keep their new states.
            HandleError(ex)
        End Try

    End Sub

End Class
