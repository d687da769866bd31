' Left out: members moved unchanged out of frmOmsetn's pieces; they wait for what each one's note names.
' AutomaticEcoReport/RunAutomaticEcoReport: the export kinds OPUS.Main.AutoEcoExport (SieExport, Bellaren) stand nowhere, and nothing calls RunAutomaticEcoReport.
' Re-checked s7-T: SettOvfFil (frmOmsetn.9.vb) and cmdSettings_Click (frmOmsetn.frm.vb) came back. 45 wait; first errors: CreateSIE, PerformAgressoExport, PrepareSIE ...: BC30451 'HentData' is not declared; Utskrift, ToolStripMenuLandscape_Click, ToolStripMenuHorizontal_Click: BC30057 Too many arguments to 'Private Sub Utskrift(ByRef bExportEvlevan As Boolean)'; FellesOpt_CheckedChanged, KlinikkOpt_CheckedChanged, EgetOpt_CheckedChanged: BC30451 'SetPermissions' is not declared; RunAutomaticEcoReport, AutomaticEcoReport: BC30002 Type 'OPUS.Main.AutoEcoExport' is not defined; Omsetn_Load, cmdHistorik_Click: BC30002 Type 'frmOverfor' is not defined; CreateSIEFromSExport: BC30456 'Path' is not a member of 'SettingType'; 27 more with other first errors; IsInvoiceWithinPeriod (frmOmsetn.17.vb): BC30451 'DatabaseFactory' is not declared there.
' Re-checked s8-economy: 022 OPUS.Main.AutoEcoExport written (SieExport, Bellaren); RunAutomaticEcoReport/AutomaticEcoReport still wait for what AutomaticEcoReport calls (HentData and the exports, below).
Option Strict Off
Option Explicit On

Partial Public Class frmOmsetn
    ' From frmOmsetn.16.vb: OPUS.Main.AutoEcoExport stands nowhere
    Public Sub RunAutomaticEcoReport(ByVal directExport As Boolean, autoEcoExportObj As OPUS.Main.AutoEcoExport)

        Dim country As OPUS.Main.OpusCountry = _opusGlobal.App.Country
        ' Other export and country combinations leave _ecoExportLogFile as it was.
        If (autoEcoExportObj = OPUS.Main.AutoEcoExport.SieExport AndAlso country = OPUS.Main.OpusCountry.Sweden) Then
            _ecoExportLogFile = "C:\OpusLogFiles\Sie.log"
        ElseIf (autoEcoExportObj = OPUS.Main.AutoEcoExport.Bellaren) Then
            _ecoExportLogFile = "C:\OpusLogFiles\Bellaren.log"
        End If

        AutomaticEcoReport(directExport, autoEcoExportObj)

    End Sub
    ' From frmOmsetn.16.vb: OPUS.Main.AutoEcoExport stands nowhere
    Private Sub AutomaticEcoReport(ByVal directExport As Boolean, ByVal autoEcoExport As OPUS.Main.AutoEcoExport)
        IsAutomaticEcoExport = True
        ' Save ID of businessLicense to reset it back at end of procedure
        Dim oldCurrentCompanyId = _opusGlobal.ActiveBusiness.BLID
        ' Save ID of Clinic to reset it back at end of procedure
        Dim oldCurrentActorId = _opusGlobal.ActiveBusiness.ActorID

        Dim businesses As OPUS.Data.Main.DSControlFiller.BusinessDataTable = _opusGlobal.DSControlFiller.Business
        Dim totalNumberOfFiles As Integer

        Dim autoEcoExportString = autoEcoExport.ToString()
        Dim databaseName As String = _opusGlobal.LoginInfo.DatabaseName
        Dim serverName As String = _opusGlobal.LoginInfo.DbServer

        ' The file prefix is set only for direct exports. Scheduled runs keep whatever prefix was
        ' set before.
        If (directExport = True) Then
            _ecoExportFilePrefix = serverName & "_" & databaseName & "_"
            ' Replace \ with - in the filename. If user saves the file, windows may interpret the file as a path.
            _ecoExportFilePrefix = _ecoExportFilePrefix.Replace("\", "-")
        End If

        ExportLoggerInfo("-----------------------------------")
        If (directExport = True) Then
            ExportLoggerInfo(String.Format("Starting direct export to {0}...", autoEcoExportString))
        Else
            ExportLoggerInfo(String.Format("Starting scheduled export to {0}...", autoEcoExportString))
        End If
        ExportLoggerInfo("Server:   " & serverName)
        ExportLoggerInfo("Database: " & databaseName)

        Dim externalServiceFetcher = New OPUS.DataAccess.Main.ExternalServiceFetcher()
        Dim licensedForEntityBusinesses = externalServiceFetcher.GetBusinessesWithLicence(OPUS.Main.Entity.BusinessLicense.GetHashCode())
        ' Bellaren exports only businesses holding the BusinessLicense entity licence. Every
        ' other export type exports only businesses without it.
        Dim isEcoExportEnabled = autoEcoExport = OPUS.Main.AutoEcoExport.Bellaren

        For Each business As OPUS.Data.Main.DSControlFiller.BusinessRow In businesses
            Dim actorId = business.ActorID
            Dim isLicensedForEntityBusiness = licensedForEntityBusinesses.IndexOf(actorId) <> -1
            Dim doExport = False

            If isEcoExportEnabled Then
                doExport = isLicensedForEntityBusiness
            Else
                doExport = Not isLicensedForEntityBusiness
            End If

            If (business.Active) Then
                If (doExport = True) Then
                    ExportLoggerInfo("-----------------------------------")
                    ExportLoggerInfo("Exporting files for " & business.Item("CompanyName"))
                    _opusGlobal.ActiveBusiness.BLID = business.Item("BusinessLicenseID")
                    _opusGlobal.ActiveBusiness.ActorID = business.Item("ActorID")
                    ' The counter is reset per business so the log line and the total count only
                    ' this business's files.
                    _numberOfExportedSieFiles = 0
                    Call OverførPB_Click(Me, System.EventArgs.Empty)
                    ExportLoggerInfo("Exported " & _numberOfExportedSieFiles & " files for " & business.Item("CompanyName"))
                    totalNumberOfFiles += _numberOfExportedSieFiles
                End If
            End If
        Next

        ' Reset businessLicenseID to original value:
        _opusGlobal.ActiveBusiness.BLID = oldCurrentCompanyId
        _opusGlobal.ActiveBusiness.ActorID = oldCurrentActorId

        ExportLoggerInfo(String.Format("Exported a total of {0} files", totalNumberOfFiles))
        ExportLoggerInfo("-----------------------------------")
        ExportLoggerInfo(String.Format("{0} export ended.", autoEcoExportString))
        ExportLoggerInfo("-----------------------------------")
        IsAutomaticEcoExport = False
    End Sub
    ' From frmOmsetn.vb: GetSIEPath waits: Client_Computer is not a member of SettingType.
    Private Function GetSIEPath() As String
        Dim strBasePath As String
        _rallavikSetting = New OpusSetting(False)
        Dim default_sie_importPath As String = CStr(_rallavikSetting.GetSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Client_Computer))

        Dim searchSI As String = ".SI"
        ' The match is case-sensitive and must come after position 0, so ".si" paths stay
        ' unchanged.
        If default_sie_importPath.Length > 0 AndAlso default_sie_importPath.IndexOf(searchSI) > 0 Then
            ' Keeps the text before the last backslash, e.g. "C:\Export\bok.SI" becomes
            ' "C:\Export".
            default_sie_importPath = Strings.Left(default_sie_importPath, InStrRev(default_sie_importPath, "\") - 1)

        End If

        strBasePath = default_sie_importPath

        If Trim(strBasePath) = "" Then
            strBasePath = "C:\SIE"
            If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
        Else
            ' A configured folder that does not exist also falls back to C:\SIE.
            If Dir(strBasePath, vbDirectory) = "" Then
                strBasePath = "C:\SIE"
                If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
            End If
        End If

        If Not CheckPath(strBasePath) Then
            strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If Not CheckPath(strBasePath) Then
                'Överkurs att visa ett meddelande? Eller låta programmet visa ett Access denied meddelande vid filskrivning?
                DisplayOrLogExportMessage("Du har inte tillgång till någon lagringsplats, kontakta systemansvarig!", False, True)
                ' An empty result means no usable folder was found.
                strBasePath = ""
            End If
        End If

        Return strBasePath
    End Function
    ' From frmOmsetn.10.vb: CreateSIEFromSExport waits: Path is not a member of SettingType.
    ''' <summary>
    ''' Writes one SIE 4 file for transfer overforingsID. Returns 1 when the file was written, 2
    ''' when the user confirmed cancelling the save, and 0 when the transfer has no rows, when
    ''' required cost centers are missing, or on an error. The optional dates set #RAR only when
    ''' splitSIEFiles is on and both are given.
    ''' </summary>
    Public Function CreateSIEFromSExport(ByVal overforingsID As Integer, Optional ByVal startDateFinancialYear As DateTime = Nothing, Optional ByVal endDateFinancialYear As DateTime = Nothing, Optional ByVal historyOnly As Boolean = False) As Integer
        Dim fumsSum As Double
        Dim tansSum As Double
        Dim momsSum As Double
        Dim drankSum As Double
        Dim kronofogdeSum As Double
        Dim tekSum As Double
        Dim linjeSum As Double
        Dim avdratYtaBtSum As Double
        Dim betCKortSum As Double
        Dim expokransSum As Double
        Dim betPgSum As Double
        Dim betBgSum As Double
        Dim ftgKarensSum As Double
        Dim ftgOfftiSum As Double
        Dim ftgSomFabegwSum As Double
        Dim omgSum As Double
        Dim forsakringar100Sum As Double
        Dim forsakringar45Sum As Double
        Dim cKortSum As Double
        Dim cyKortSum As Double
        Dim momsfaktSum As Double
        Dim faktSum As Double
        Dim extendedSieFileWrite As clsAccounts
        Dim costCenterString As String = ""
        Err.Clear()
        ' A failure while reading the stored path is ignored. SIEPath then stays empty, and the
        ' default name has no folder.
        On Error Resume Next
        Dim SIEPath As String = GetSIEPath()
        On Error GoTo ErrorHandler
        ' The accounts are loaded for the current accounting ID. Their flags ExtendedSie,
        ' CostCenter and Employee decide which optional parts are written.
        extendedSieFileWrite = New clsAccounts()
        With extendedSieFileWrite
            .GetByAccountingID(PubCID)
        End With
        ' With extended SIE and cost centers, the export stops here and returns 0 unless cost
        ' centers are set up. This happens before any dialog opens or any file is written.
        If extendedSieFileWrite.ExtendedSie AndAlso extendedSieFileWrite.CostCenter Then
            If Not HasExtendedSieCostCenters() Then
                Exit Function
            End If
        End If
        'Länk till exporttabellen
        Dim Sql As String = "SELECT Business.OrgNo, Business.CostCenter AS BCostCenter, Business.UseEnterpriseEcoSettings, Business.CompanyName AS BusinessCompanyName, Enterprise.CostCenter AS " & _
                "ECostcenter, Enterprise.CompanyName AS EnterpriseCompanyName, ImportID, FinancialYearFrom, FinancialYearTo, Datum, Arvode, Moms1, Moms2, " & _
                    "FK_Andel, FinAvg, Ranta, Forsaljning, Avskrivningar, KontInbet, KortInbet, CashKortInbet, CentrInbet, " & _
                    "Tekniker, PostGiroInbet, BankGiroInbet, Fakturerat, Utestaende, Landsting, AnBet, InbetMFaktura, FaktureratFK, BetalningFK, AvskrivningarFK, OverDato " & _
                    "FROM SExport LEFT JOIN Business on SExport.RID = Business.BusinessLicenseID LEFT JOIN Enterprise ON Enterprise.ActorID = Business.Enterprise_ID " & _
                    "WHERE overforingsid = " & overforingsID
        Dim AdoExp As Recordset
        AdoExp = New Recordset
        ' The main connection is used when no separate export connection is set.
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = AdoCon
        End If
        AdoExp.Open(Sql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' With no rows for this transfer no dialog opens, and the function returns 0.
        If Not AdoExp.EOF Then
            Dim overforingsDato As Date = CType(AdoExp.Fields("OverDato").Value, Date)
            ' Example: transfer 42 gives a name of the form OPUS<yyyyMMdd>ID42.SI in the stored
            ' SIE folder.
            Dim defaultFileName As String = SIEPath & "\OPUS" & overforingsDato.ToString("yyyyMMdd") & "ID" & overforingsID & ".SI"

            Dim correctSIEFileNameSetted As Boolean = False
            Dim diag As New SaveFileDialog
            With diag
                .Title = LoadResString(4957)
                .CheckPathExists = True
                .Filter = "(*.SI)|*.SI"
                .FileName = defaultFileName

            End With
            Do Until correctSIEFileNameSetted
                If diag.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SIEPath = diag.FileName
                Else
                    ' In history-only mode a cancel asks nothing. The existence check below then
                    ' runs on the current SIEPath.
                    If Not historyOnly Then
                        ' Confirming the cancel returns 2 without writing a file. Declining shows
                        ' the dialog again.
                        If UserMessage.ShowWarningQuestionOKCancel(Me, "Redan överförd data kommer inte att sparas i en fil. Är du säker på att du vill avbryta skapandet av filen? ") = Windows.Forms.DialogResult.OK Then
                            CreateSIEFromSExport = 2
                            Exit Function
                        Else
                            correctSIEFileNameSetted = False
                            Continue Do
                        End If
                    End If
                End If
                ' Dir returns "" when no file matches. Otherwise the user is asked to confirm
                ' overwriting, and answering No shows the dialog again.
                If Dir(SIEPath, FileAttribute.Normal) <> "" Then
                    'Kontrollera och fråga.
                    Select Case UserMessage.ShowQuestion(Me, LoadResString(7149))
                        Case Windows.Forms.DialogResult.No
                            Cursor.Current = Cursors.Default
                        Case Else
                            correctSIEFileNameSetted = True
                    End Select
                Else
                    correctSIEFileNameSetted = True
                End If
            Loop
            ' The chosen file path is stored as a path setting for the active computer.
            _opusSetting.SaveSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Path, SIEPath)
            Dim FileWrite As StreamWriter
            ' Append is False, so a file the user agreed to overwrite is replaced, not extended.
            FileWrite = My.Computer.FileSystem.OpenTextFileWriter(SIEPath, False, System.Text.Encoding.GetEncoding("ISO-8859-1"))

            FileWrite.WriteLine("#FLAGGA 0") 'okända filer inte tidigare importerade
            FileWrite.WriteLine("#FORMAT PC8") 'character set
            FileWrite.WriteLine("#SIETYP 4") 'Typ 1-4

            Dim line As String = "#FNAMN " & ChrW(34) & extendedSieFileWrite.CompanyName & ChrW(34)
            ' Lines that carry names or other free text go through PrintToFileSIE. Keyword-only
            ' and numeric lines are written directly.
            PrintToFileSIE(FileWrite, line)
            If extendedSieFileWrite.ExtendedSie Then
                ' Header fields are read from the first row. They must be written before the
                ' voucher loop advances the forward-only recordset. Ten characters get a hyphen
                ' after the sixth, e.g. "1234567890" becomes "123456-7890". Any other length
                ' writes no #ORGNR.
                If NotDBNullString(AdoExp.Fields("orgno").Value).Length = 11 Then
                    FileWrite.WriteLine("#ORGNR " & AdoExp.Fields("orgno").Value)
                ElseIf NotDBNullString(AdoExp.Fields("orgno").Value).Length = 10 Then
                    FileWrite.WriteLine("#ORGNR " & AdoExp.Fields("orgno").Value.ToString().Insert(6, "-"))
                End If
            End If
            ' The build number is left out; the third part is Revision.
            FileWrite.WriteLine("#PROGRAM " & ChrW(34) & "Opus Dental" & ChrW(34) & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)

            FileWrite.WriteLine("#GEN " & VB6.Format(Today, "YYYYMMDD"))
            ' If either bound is missing, the calendar year of the transfer date is used, e.g.
            ' "#RAR 0 Y0101 Y1231" for year Y.
            If IsDBNull(AdoExp.Fields("FinancialYearFrom").Value) Or IsDBNull(AdoExp.Fields("FinancialYearTo").Value) Then
                FileWrite.WriteLine("#RAR 0 " & Year(overforingsDato) & "0101 " & Year(overforingsDato) & "1231")
            Else
                ' An omitted optional date holds Nothing, which is DateTime.MinValue, so both
                ' dates must be passed for this range to be used. Right("00" & n, 2) pads month
                ' and day, so 5 becomes "05".
                If splitSIEFiles And startDateFinancialYear <> Nothing And endDateFinancialYear <> Nothing Then
                    FileWrite.WriteLine("#RAR 0 " & Year(startDateFinancialYear) & Right("00" & Month(startDateFinancialYear), 2) & Right("00" & Day(startDateFinancialYear), 2) & " " & Year(endDateFinancialYear) & Right("00" & Month(endDateFinancialYear), 2) & Right("00" & Day(endDateFinancialYear), 2))
                Else
                    FileWrite.WriteLine("#RAR 0 " & Year(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)) & Right("00" & Month(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)), 2) & Right("00" & Day(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)), 2) & " " & Year(CType(AdoExp.Fields("FinancialYearTo").Value, Date)) & Right("00" & Month(CType(AdoExp.Fields("FinancialYearTo").Value, Date)), 2) & Right("00" & Day(CType(AdoExp.Fields("FinancialYearTo").Value, Date)), 2))
                End If
            End If
            ' These dimension numbers must match the #OBJEKT lines and the "1" and "2" keys in
            ' costCenterString. Dimensions 4 and 22 are declared only with employee objects.
            If extendedSieFileWrite.ExtendedSie Then
                line = "#DIM 1 " & ChrW(34) & "Kostnadsställe" & ChrW(34) & " "
                PrintToFileSIE(FileWrite, line)

                line = "#UNDERDIM 2 " & ChrW(34) & "Kostnadsbärare" & ChrW(34) & " 1"
                PrintToFileSIE(FileWrite, line)
                If extendedSieFileWrite.Employee Then
                    line = "#UNDERDIM 4 " & ChrW(34) & "Anställningsnummer" & ChrW(34) & " 2"
                    PrintToFileSIE(FileWrite, line)
                    line = "#UNDERDIM 22 " & ChrW(34) & "Typ av anställd" & ChrW(34) & " 4"
                    PrintToFileSIE(FileWrite, line)
                End If
            End If
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.VATSE).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.VATSE).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.VATSE).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.VATSE_Credit).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.VATSE_Credit).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.VATSE_Credit).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountDebtor).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountDebtor).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountDebtor).ExternNo & " S")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountCreditor).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountCreditor).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountCreditor).ExternNo & " S")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.VATDue).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.VATDue).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.VATDue).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.DentsplyPayment).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.DentsplyPayment).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.DentsplyPayment).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCreditCard_Kort).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.PaymentCreditCard_Kort).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCreditCard_Kort).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCashPc).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.PaymentCashPc).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCashPc).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.VATDue_Credit).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.VATDue_Credit).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.VATDue_Credit).ExternNo & " K")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Debtor).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Debtor).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Debtor).ExternNo & " K")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.PaymentBank).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.PaymentBank).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.PaymentBank).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.PostGiro).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.PostGiro).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.PostGiro).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.BankGiro).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.BankGiro).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.BankGiro).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCash).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.PaymentCash).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCash).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.CheckingAccount).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.CheckingAccount).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.CheckingAccount).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Transit).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Transit).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Transit).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.CountyCouncil).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.CountyCouncil).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.CountyCouncil).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.AccountsReceivable).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.AccountsReceivable).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.AccountsReceivable).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.InsuranceReceivable).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.InsuranceReceivable).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.InsuranceReceivable).ExternNo & " T")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount).ExternNo & " I")
            line = "#KONTO " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount_ToSIE).ExternNo & " " & ChrW(34) & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount_ToSIE).AccountName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            FileWrite.WriteLine("#KTYP " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount_ToSIE).ExternNo & " I")

            ' Accounts 3361 and 2439 exist only under this condition. The accumulation and the
            ' postings test the same condition.
            If OpusLang = 1 And objNet.Utg1 = 4 Then
                line = "#KONTO 3361" & " " & ChrW(34) & "OPUS" & " " & "fakturerat" & ChrW(34)
                PrintToFileSIE(FileWrite, line)
                FileWrite.WriteLine("#KTYP 3361 I")

                line = "#KONTO 2439" & " " & ChrW(34) & "Fakturerad försäljning" & ChrW(34)
                PrintToFileSIE(FileWrite, line)
                FileWrite.WriteLine("#KTYP 2439 I")
            End If

            ' This holds the text "True" or "False", not a Boolean. The CBool below and the If
            ' further down convert it back, which Option Strict Off allows.
            Dim extendedSieUseEnterpriseEcoSettings = Trim(NotDBNullBool(AdoExp.Fields("UseEnterpriseEcoSettings").Value))

            ' Example: enterprise cost center 100 and business cost center 20 give "1" "100" "2"
            ' "20". Without enterprise settings the result is only "2" "20".
            If extendedSieFileWrite.ExtendedSie And extendedSieFileWrite.CostCenter Then
                If CBool(extendedSieUseEnterpriseEcoSettings) Then
                    costCenterString = Trim(NotDBNullString(AdoExp.Fields("Ecostcenter").Value))
                End If
                Dim businessCostCenter = Trim(NotDBNullString(AdoExp.Fields("Bcostcenter").Value))
                If costCenterString.Length <> 0 Then
                    costCenterString = ChrW(34) & "1" & ChrW(34) & " " & ChrW(34) & costCenterString & ChrW(34)
                End If
                If businessCostCenter.Length <> 0 Then
                    If costCenterString.Length <> 0 Then
                        costCenterString &= " "
                    End If
                End If
                costCenterString &= ChrW(34) & "2" & ChrW(34) & " " & ChrW(34) & businessCostCenter & ChrW(34)
            End If
            ' Object lines are written for every extended export, also when the cost center flag
            ' is off.
            If extendedSieFileWrite.ExtendedSie Then
                If extendedSieUseEnterpriseEcoSettings Then
                    If Trim(NotDBNullString(AdoExp.Fields("Ecostcenter").Value)).Length <> 0 Then
                        line = "#OBJEKT 1" & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("Ecostcenter").Value)) & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("EnterpriseCompanyName").Value)) & ChrW(34)
                        PrintToFileSIE(FileWrite, line)
                    End If
                End If
                If Trim(NotDBNullString(AdoExp.Fields("Bcostcenter").Value)).Length <> 0 Then
                    line = "#OBJEKT 2" & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("Bcostcenter").Value)) & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("BusinessCompanyName").Value)) & ChrW(34)
                    PrintToFileSIE(FileWrite, line)
                End If
                If extendedSieFileWrite.Employee Then
                    ' One row per employee who has journal rows in this transfer.
                    Sql = "SELECT (SELECT MAX(CAST(OptionalEmployeeNo AS Int)) from Employee) as maxemployyeno, EmployeeNo, OptionalEmployeeNo, FirstName, LastName from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID where EcoExport_ID = " & overforingsID & " GROUP BY EmployeeNo, OptionalEmployeeNo, FirstName, LastName"
                    Dim AdoRecord As Recordset
                    AdoRecord = New Recordset
                    AdoRecord.Open(Sql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not AdoRecord.EOF Then
                        While Not AdoRecord.EOF
                            ' A blank OptionalEmployeeNo falls back to EmployeeNo left-padded to
                            ' four digits, e.g. "7" becomes "0007". Longer numbers stay as they
                            ' are.
                            Dim optEmployeeNo = NotDBNullString(AdoRecord.Fields("OptionalEmployeeNo").Value)
                            If String.IsNullOrWhiteSpace(optEmployeeNo) Then
                                optEmployeeNo = Trim(NotDBNullString(AdoRecord.Fields("EmployeeNo").Value))
                                optEmployeeNo = optEmployeeNo.PadLeft(4, "0"c)
                            End If
                            optEmployeeNo = Trim(optEmployeeNo)
                            line = "#OBJEKT 4" & " " & ChrW(34) & optEmployeeNo & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoRecord.Fields("FirstName").Value)) & " " & Trim(NotDBNullString(AdoRecord.Fields("LastName").Value)) & ChrW(34)
                            PrintToFileSIE(FileWrite, line)
                            AdoRecord.MoveNext()
                        End While
                    End If
                    AdoRecord.Close()
                    ' One #OBJEKT 22 line per distinct employee type among this transfer's journal
                    ' rows.
                    Sql = "SELECT EmployeeType from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID where EcoExport_ID = " & overforingsID & " GROUP BY EmployeeType"
                    AdoRecord = New Recordset
                    AdoRecord.Open(Sql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not AdoRecord.EOF Then
                        While Not AdoRecord.EOF
                            line = "#OBJEKT 22" & " " & ChrW(34) & Trim(NotDBNullString(AdoRecord.Fields("EmployeeType").Value)) & ChrW(34) & " " & ChrW(34) & GetEmployeeType(NotDBNullInt(AdoRecord.Fields("EmployeeType").Value)) & ChrW(34)
                            PrintToFileSIE(FileWrite, line)
                            AdoRecord.MoveNext()
                        End While
                    End If
                    AdoRecord.Close()
                End If

            End If

            Dim omgangsId As Integer = 0
            Dim datum As Date

            Dim exportinraknasomTraknad As Boolean = False
            While (Not AdoExp.EOF) Or exportinraknasomTraknad
                If Not AdoExp.EOF Or exportinraknasomTraknad Then
                    If Not AdoExp.EOF Then
                        ' A voucher closes when Datum differs from the previous row's, so one
                        ' voucher covers a run of consecutive rows with the same date. omgangsId
                        ' is 0 only on the first row, when datum still holds its default and
                        ' nothing has been summed yet.
                        If datum <> AdoExp.Fields("Datum").Value And omgangsId <> 0 Then
                            exportinraknasomTraknad = True
                        End If
                    End If
                    ' The sums written here belong to datum, the previous row's date. The current
                    ' row is added only after the reset below.
                    If exportinraknasomTraknad Then
                        ' Series and voucher number are left empty, and the voucher text is always
                        ' "Opus".
                        FileWrite.WriteLine("#VER " & ChrW(34) & ChrW(34) & " " & ChrW(34) & ChrW(34) & " " & VB6.Format(datum, "YYYYMMDD") & " " & ChrW(34) & "Opus" & ChrW(34))
                        ' Formatting and assigning back rounds each sum to two decimals, e.g.
                        ' 1234.567 becomes 1234.57. An amount such as 0.004 becomes 0 and gets no
                        ' #TRANS line. momsfaktSum and faktSum are not rounded here.
                        fumsSum = VB6.Format(fumsSum, "####0.00")
                        tekSum = VB6.Format(tekSum, "####0.00")
                        tansSum = VB6.Format(tansSum, "####0.00")
                        momsSum = VB6.Format(momsSum, "####0.00")
                        omgSum = VB6.Format(omgSum, "####0.00")
                        expokransSum = VB6.Format(expokransSum, "####0.00")
                        drankSum = VB6.Format(drankSum, "####0.00")
                        kronofogdeSum = VB6.Format(kronofogdeSum, "####0.00")
                        linjeSum = VB6.Format(linjeSum, "####0.00")
                        avdratYtaBtSum = VB6.Format(avdratYtaBtSum, "####0.00")
                        betCKortSum = VB6.Format(betCKortSum, "####0.00")
                        betPgSum = VB6.Format(betPgSum, "####0.00")
                        betBgSum = VB6.Format(betBgSum, "####0.00")
                        cyKortSum = VB6.Format(cyKortSum, "####0.00")
                        ftgKarensSum = VB6.Format(ftgKarensSum, "####0.00")
                        cKortSum = VB6.Format(cKortSum, "####0.00")
                        ftgOfftiSum = VB6.Format(ftgOfftiSum, "####0.00")
                        ftgSomFabegwSum = VB6.Format(ftgSomFabegwSum, "####0.00")
                        forsakringar100Sum = VB6.Format(forsakringar100Sum, "####0.00")
                        forsakringar45Sum = VB6.Format(forsakringar45Sum, "####0.00")

                        FileWrite.WriteLine("{")
                        ' With employee objects, the seven accounts in this branch are written by
                        ' CreateSIEProvider. The accounts after this If are written the same way
                        ' in both modes.
                        If extendedSieFileWrite.ExtendedSie AndAlso extendedSieFileWrite.Employee Then
                            If fumsSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.VATSE, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If tekSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.VATSE_Credit, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If drankSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.PaymentCashPc, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If tansSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.Sales_AmountDebtor, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If momsSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.Sales_AmountCreditor, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If ftgKarensSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.VATDue, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                            If ftgSomFabegwSum <> 0 Then
                                CreateSIEProvider(FileWrite, overforingsID, EconomiAccountInternNo.InsuranceReceivable, extendedSieFileWrite, datum, costCenterString, startDateFinancialYear, endDateFinancialYear, overforingsID)
                            End If
                        Else
                            If fumsSum <> 0 Then
                                ' SIE needs a dot as decimal separator, but Format follows the
                                ' current culture, so "-1250,50" becomes "-1250.50". The braces
                                ' hold the object list, which stays "{}" unless cost centers are
                                ' in use.
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.VATSE).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(fumsSum, "###0.00"), ",", "."))
                            End If
                            If tekSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.VATSE_Credit).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(tekSum, "###0.00"), ",", "."))
                            End If
                            If drankSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCashPc).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(drankSum, "###0.00"), ",", "."))
                            End If
                            If tansSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountDebtor).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(tansSum, "###0.00"), ",", "."))
                            End If
                            If momsSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.Sales_AmountCreditor).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(momsSum, "###0.00"), ",", "."))
                            End If
                            If ftgKarensSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.VATDue).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(ftgKarensSum, "###0.00"), ",", "."))
                            End If
                            If ftgSomFabegwSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.InsuranceReceivable).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(ftgSomFabegwSum, "###0.00"), ",", "."))
                            End If
                        End If
                        If omgSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.DentsplyPayment).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(omgSum, "###0.00"), ",", "."))
                        End If
                        If expokransSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCreditCard_Kort).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(expokransSum, "###0.00"), ",", "."))
                        End If
                        If kronofogdeSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.VATDue_Credit).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(kronofogdeSum, "###0.00"), ",", "."))
                        End If
                        If linjeSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.PaymentBank).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(linjeSum, "###0.00"), ",", "."))
                        End If
                        If avdratYtaBtSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.PostGiro).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(avdratYtaBtSum, "###0.00"), ",", "."))
                        End If
                        If betCKortSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.BankGiro).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(betCKortSum, "###0.00"), ",", "."))
                        End If
                        If betPgSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.PaymentCash).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(betPgSum, "###0.00"), ",", "."))
                        End If
                        If betBgSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.CheckingAccount).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(betBgSum, "###0.00"), ",", "."))
                        End If
                        If ftgOfftiSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.Transit).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(ftgOfftiSum, "###0.00"), ",", "."))
                        End If
                        If cyKortSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.CountyCouncil).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(cyKortSum, "###0.00"), ",", "."))
                        End If
                        If cKortSum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.AccountsReceivable).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(cKortSum, "###0.00"), ",", "."))
                        End If
                        If forsakringar100Sum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(forsakringar100Sum, "###0.00"), ",", "."))
                        End If
                        If forsakringar45Sum <> 0 Then
                            FileWrite.WriteLine("    #TRANS " & extendedSieFileWrite(EconomiAccountInternNo.Has_Paid_Of_Patient_Amount_ToSIE).ExternNo & " {" & costCenterString & "} " & Replace(VB6.Format(forsakringar45Sum, "###0.00"), ",", "."))
                        End If

                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            If faktSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS 3361 {" & costCenterString & "} " & Replace(VB6.Format(faktSum, "###0.00"), ",", "."))
                            End If
                            If momsfaktSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS 2439 {" & costCenterString & "} " & Replace(VB6.Format(momsfaktSum, "###0.00"), ",", "."))
                            End If
                        End If
                        FileWrite.WriteLine("}")
                        fumsSum = 0
                        tekSum = 0
                        tansSum = 0
                        momsSum = 0
                        omgSum = 0
                        expokransSum = 0
                        drankSum = 0
                        kronofogdeSum = 0
                        linjeSum = 0
                        avdratYtaBtSum = 0
                        betCKortSum = 0
                        betPgSum = 0
                        betBgSum = 0
                        cyKortSum = 0
                        ftgKarensSum = 0
                        cKortSum = 0
                        ftgOfftiSum = 0
                        ftgSomFabegwSum = 0
                        forsakringar100Sum = 0
                        forsakringar45Sum = 0
                        momsfaktSum = 0
                        faktSum = 0
                    End If
                    exportinraknasomTraknad = False
                    If Not AdoExp.EOF Then
                        datum = CType(AdoExp.Fields("Datum").Value, Date)
                        overforingsDato = CType(AdoExp.Fields("OverDato").Value, Date)
                        ' The first seven sums negate their fields, which posts them as credits.
                        ' The payment fields below keep their sign. Example: Arvode 1000, Tekniker
                        ' 200, FK_Andel 300 and Landsting 0 give fumsSum -500, tekSum -200 and
                        ' forsakringar100Sum -300.
                        fumsSum += (IkkeNullTall(AdoExp.Fields("Arvode").Value) - IkkeNullTall(AdoExp.Fields("Tekniker").Value)) * -1
                        tekSum += IkkeNullTall(AdoExp.Fields("Tekniker").Value) * -1
                        tansSum += IkkeNullTall(AdoExp.Fields("Moms1").Value) * -1
                        momsSum += IkkeNullTall(AdoExp.Fields("Moms2").Value) * -1
                        omgSum += IkkeNullTall(AdoExp.Fields("FinAvg").Value) * -1
                        expokransSum += IkkeNullTall(AdoExp.Fields("Ranta").Value) * -1
                        drankSum += IkkeNullTall(AdoExp.Fields("Forsaljning").Value) * -1
                        kronofogdeSum += IkkeNullTall(AdoExp.Fields("Avskrivningar").Value)
                        linjeSum += IkkeNullTall(AdoExp.Fields("KontInbet").Value)
                        avdratYtaBtSum += IkkeNullTall(AdoExp.Fields("KortInbet").Value)
                        betCKortSum += IkkeNullTall(AdoExp.Fields("CashKortInbet").Value)
                        betPgSum += IkkeNullTall(AdoExp.Fields("PostGiroInbet").Value)
                        betBgSum += IkkeNullTall(AdoExp.Fields("BankGiroInbet").Value)
                        cyKortSum += IkkeNullTall(AdoExp.Fields("Landsting").Value)
                        ' Landsting always goes to cyKortSum and, negated, to forsakringar45Sum.
                        ' It adds to fumsSum only when it is positive.
                        If IkkeNullTall(AdoExp.Fields("Landsting").Value) > 0 Then
                            fumsSum += IkkeNullTall(AdoExp.Fields("Landsting").Value)
                        End If
                        forsakringar45Sum += IkkeNullTall(AdoExp.Fields("Landsting").Value) * -1
                        ' cKortSum and ftgOfftiSum move by opposite amounts except for Utestaende,
                        ' so for each row the two add up to Utestaende. Example: Fakturerat 500,
                        ' PostGiroInbet 100, Utestaende 400 and the rest 0 give cKortSum 0 and
                        ' ftgOfftiSum 400.
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("Utestaende").Value) - IkkeNullTall(AdoExp.Fields("Fakturerat").Value) + IkkeNullTall(AdoExp.Fields("PostGiroInbet").Value)
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("BankGiroInbet").Value) + IkkeNullTall(AdoExp.Fields("InbetMFaktura").Value)
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("Avskrivningar").Value) - IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        cKortSum = cKortSum - IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ftgSomFabegwSum = ftgSomFabegwSum + IkkeNullTall(AdoExp.Fields("FK_Andel").Value) + IkkeNullTall(AdoExp.Fields("FaktureratFK").Value) * -1
                        fumsSum += IkkeNullTall(AdoExp.Fields("FK_Andel").Value)
                        forsakringar100Sum += IkkeNullTall(AdoExp.Fields("FK_Andel").Value) * -1
                        ftgOfftiSum = ftgOfftiSum + IkkeNullTall(AdoExp.Fields("Fakturerat").Value) - IkkeNullTall(AdoExp.Fields("PostGiroInbet").Value)
                        ftgOfftiSum = ftgOfftiSum - IkkeNullTall(AdoExp.Fields("BankGiroInbet").Value) - IkkeNullTall(AdoExp.Fields("InbetMFaktura").Value)
                        ftgOfftiSum = ftgOfftiSum - IkkeNullTall(AdoExp.Fields("Avskrivningar").Value) + IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        ftgOfftiSum = ftgOfftiSum + IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ftgKarensSum = ftgKarensSum + IkkeNullTall(AdoExp.Fields("FaktureratFK").Value) - IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ftgKarensSum = ftgKarensSum - IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        ' This uses the same test as the 3361/2439 account declarations and their
                        ' postings; the three places have to stay in step. Rows where both Moms1
                        ' and Moms2 are zero add nothing here.
                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            If IkkeNullTall(AdoExp.Fields("Moms1").Value) <> 0 Or IkkeNullTall(AdoExp.Fields("Moms2").Value) <> 0 Then

                                momsfaktSum = momsfaktSum + IkkeNullTall(AdoExp.Fields("Fakturerat").Value) - IkkeNullTall(AdoExp.Fields("Moms1").Value) - _
                                IkkeNullTall(AdoExp.Fields("Moms2").Value) - IkkeNullTall(AdoExp.Fields("FinAvg").Value) - IkkeNullTall(AdoExp.Fields("Ranta").Value)
                                ' faktSum is the negated running total, not a per-row amount, so
                                ' the two sums always cancel. Example: Fakturerat 1250, Moms1 250
                                ' and the rest 0 give momsfaktSum 1000 and faktSum -1000.
                                faktSum = momsfaktSum * -1
                            End If
                        End If
                        AdoExp.MoveNext()
                        ' After the last row this flag forces one more pass. That pass writes the
                        ' final day's voucher, and then the loop ends.
                        If AdoExp.EOF Then
                            exportinraknasomTraknad = True
                        End If
                    End If
                    omgangsId = omgangsId + 1
                End If
            End While

            ' Returns 1 once the file is closed.
            FileWrite.Close()
            Return 1
        End If
        AdoExp.Close()
        AdoExp = Nothing
        extendedSieFileWrite = Nothing
        Exit Function
' After the error is shown, the function returns its default of 0. Error 32755 is not shown.
ErrorHandler:
        Cursor.Current = Cursors.Default
        FileClose(1)
        If Err.Number <> 32755 Then VisErr("frmOmsetn, CreateSIE")
    End Function
    ' From frmOmsetn.11.vb: CreateSIE waits: HentData is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Writes one SIE 4 file with a voucher per day for the company in pubCID. Returns -1 on
    ''' failure or refusal, 1 when a file was written (or, with SIE and GlbUseKasseDagbok, a
    ''' dummy export was recorded instead), and 2 when the save dialog is cancelled in
    ''' historyOnly mode. A positive exportedID rewrites the rows already tied to that file.
    ''' Otherwise the unexported rows in the given date range are exported.
    ''' </summary>
    Public Function CreateSIE(ByVal exportedID As Int32, ByVal lngSIEExportID As Int64, Optional ByVal startDateFinancialYear As Date = #12:00:00 AM#, Optional ByVal endDateFinancialYear As Date = #12:00:00 AM#, Optional ByVal historyOnly As Boolean = False, Optional ByRef lngFileEcoExportID As Long = 0, Optional hasEcoExportRows As Boolean = False) As Integer

        'historyOnly = True, create a file in outgoing folder (ankomand) but don't try to store the file.

        Dim varFileName As String
        Dim myDateTime As DateTime
        Dim strSQL As String

        ' Filled only on the re-export path, with the EcoExport_IDs belonging to the file, for
        ' the receipt print below.
        Dim lstVerNo As New List(Of Int32) 'make entries to file ecoexport
        '--> must be here, not inside the loop, otherwise it will only contain last verno

        Dim strCostCenter As String = ""

        Dim int300 As Double        ' Utbetal
        Dim int309 As Double        ' Utbetal reversal
        Dim int200 As Double        ' Moms ut
        Dim int201 As Double        ' Moms ut
        Dim int305 As Object        ' Användning av pallar
        Dim int302 As Object        ' Service

        Dim int303 As Double        ' Service
        Dim int406 As Double        ' Förbrukning 1
        Dim int407 As Double        ' Förbrukning 2
        Dim int400 As Double
        Dim int100 As Double        ' Instrument rent
        Dim int101 As Double        ' Instrument dirty
        Dim int102 As Double        ' S-utrust rent
        Dim int106 As Double        ' S-utrust dirty
        Dim int105 As Double
        Dim int107 As Double
        Dim int108 As Double
        Dim int308 As Double
        Dim int103 As Double
        Dim int301 As Double
        Dim int104 As Double        ' Noter
        Dim int306 As Double
        Dim int307 As Double
        Dim int3361 As Double
        Dim int2439 As Double
        Dim rsAccounts As Recordset
        Dim dblBeloppKassaDifferens As Double
        Dim dblBeloppTrans As Double
        Dim intLoop As Integer
        Dim arrTrans As ArrayList
        Dim blnUseEnterPriseEcoSettings As String
        Dim currentDate As DateTime
        Dim newCurrentDate As DateTime
        Dim hasMoreRows As Boolean
        Dim rowNo As Integer

        CreateSIE = -1

        ' Any error while reading the SIE path leaves varPath empty, which ends the method
        ' with -1 before anything is written.
        Err.Clear()
        'Kolla om Sietyp är vald
        On Error Resume Next

        Dim varPath As String = GetSIEPath()

        If varPath = "" Then Exit Function

        On Error GoTo Err_Renamed


        Dim account As New clsAccounts
        With account
            .GetByAccountingID(pubCID)
            ' With extended SIE and cost centres, the export stops (returning -1) when the
            ' cost-centre check fails.
            If .ExtendedSie AndAlso .CostCenter Then
                If Not HasExtendedSieCostCenters() Then Exit Function
            End If
        End With

        Dim intFileNo As Long = 1
        strSQL = "SELECT Business.OrgNo, Business.CostCenter AS BCostCenter, Business.UseEnterpriseEcoSettings, Business.CompanyName AS BusinessCompanyName, Enterprise.costcenter as ECostcenter, Enterprise.CompanyName as EnterpriseCompanyName"
        strSQL = strSQL & ", EcoExport.FinancialYearFrom, EcoExport.FinancialYearTo,EcoExportItem.AccountName,InternNo as InternalAccount, "
        strSQL = strSQL & " [ExternalAccount],SUM([Amount]) As Amount, Max(EcoExportItem.RegDate) AS Regdate, CAST(EcoExportItem.RegDate AS DATE) AS CompRegDate "
        strSQL = strSQL & " FROM EcoExportItem INNER JOIN EcoExport  On EcoExport_ID = EcoExportID "
        strSQL = strSQL & " LEFT JOIN Business on EcoExport.Company_ID = Business.BusinessLicenseID LEFT JOIN Enterprise ON Enterprise.ActorID = Business.Enterprise_ID "
        strSQL = strSQL & " LEFT JOIN Account On EcoExport.Company_ID = Account.Accounting_ID ANd Account.ExternNo = EcoExportItem.ExternalAccount And Account.InternNo = EcoExportItem.InternalAccount WHERE EcoExport.Company_ID = " & pubCID


        If exportedID > 0 Then
            strSQL = strSQL & " AND Exported_ID = " & exportedID


            Dim rsDates As Recordset
            rsDates = New Recordset
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            rsDates.Open("SELECT DISTINCT FileDate, FileNo, EcoExport_ID FROM FileEcoExport INNER JOIN EcoExportItem ON FileEcoExportID = Exported_ID WHERE FileEcoExportID = " & exportedID, AdoConExp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            If Not rsDates.EOF Then
                myDateTime = rsDates.Fields("FileDate").Value
                intFileNo = rsDates.Fields("FileNo").Value
                While Not rsDates.EOF
                    lstVerNo.Add(rsDates.Fields("EcoExport_ID").Value) 'make entries to file ecoexport
                    rsDates.MoveNext()
                End While
            End If
            rsDates.Close()
            rsDates = Nothing
            ' A re-export reuses the stored file date and number, so it gets the same file
            ' name as the first export.
            varFileName = varPath & "\OPUS" & myDateTime.ToString("yyyyMMdd") & "ID" & intFileNo & ".SI"
        Else
            ' Only items not yet tied to a file, and dated from the start of the first day to
            ' 23:59:59 of the last day, are selected.
            strSQL = strSQL & " AND Exported_ID IS NULL AND EcoExportItem.Regdate >= " & sqlDato(startDateFinancialYear, False, "00:00:00") & " AND EcoExportItem.RegDate <= " & sqlDato(endDateFinancialYear, False, "23:59:59")
            Dim rsDates As Recordset
            rsDates = New Recordset
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            rsDates.Open("SELECT TOP 1 MAX(FileNo) as FileNo FROM FileEcoExport", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsDates.EOF Then
                ' A new file takes the highest FileNo so far plus one. For example, 41 gives
                ' 42 and a name like OPUS<yyyyMMdd>ID42.SI.
                intFileNo = IkkeNullTall(rsDates.Fields("FileNo").Value) + 1
            End If
            rsDates.Close()
            rsDates = Nothing
            myDateTime = Now()
            varFileName = varPath & "\OPUS" & myDateTime.ToString("yyyyMMdd") & "ID" & intFileNo & ".SI"
        End If
        ' Amounts are summed per account and calendar day. MAX(RegDate) still carries a time,
        ' which the loop below strips before comparing days.
        strSQL = strSQL & " GROUP BY InternNo, [ExternalAccount], Business.orgno, Business.costcenter, Business.UseEnterpriseEcoSettings, Business.CompanyName, Enterprise.costcenter,Enterprise.CompanyName,EcoExport.FinancialYearFrom, EcoExport.FinancialYearTo,EcoExportItem.AccountName, [InternalAccount],  [ExternalAccount], CAST(EcoExportItem.RegDate AS DATE) "
        strSQL = strSQL & " ORDER BY CompRegDate "

        rsAccounts = New ADODB.Recordset()
        rsAccounts.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Every query in this method falls back to AdoCon when no separate export connection
        ' is set.
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
        rsAccounts.Open(strSQL, AdoConExp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' A client-side cursor lets the recordset be detached from the connection. The rows
        ' stay readable while the other queries below run on AdoConExp.
        rsAccounts.ActiveConnection = Nothing

        If Not rsAccounts.EOF Then
            hasEcoExportRows = True

            ' In history mode the grid is filled from the stored export before the turnover is
            ' printed.
            If historyOnly Then
                'Fyll upp data i ruteerna och beräkna Globala variabler
                chkVisDag.Checked = True
                'False = tar bort summeringsrad
                Call HentData(False, False, False, 0, 0, 0, #12:00:00 AM#, #12:00:00 AM#, Nothing, lngSIEExportID, True, False)
            End If
            'Redigera kollonerna
            Call ResizeKolonner(False, False)
            'Skriv ut Omsättningen
            Call Utskrift(False)

            If historyOnly Then
                PrintKassaDagbokReceipt(lstVerNo)
            End If

            ' Automatic exports skip every question and dialog and write straight to the
            ' export folder.
            If Not IsAutomaticEcoExport Then
                ' Answering No after a transaction has started returns -1 without writing a
                ' file.
                If Not historyOnly And Not GlbUseKasseDagbok Then
                    If UserMessage.ShowQuestion(Me, LoadResString(3355)) = DialogResult.No Then
                        If bTransactionStarted Then
                            If IsEconomyTypeSie() And GlbUseKasseDagbok Then
                                CreateSIE = 1
                                Call CreateDummyEcoExportFile(lngFileEcoExportID, intFileNo, varFileName, startDateFinancialYear, endDateFinancialYear)
                                Exit Function
                            Else
                                CreateSIE = -1
                                Exit Function
                            End If
                        End If
                    End If
                End If
                'Gav ingen varning om att man måste skriva över en gammal fil

                Dim fileExist As Boolean = False
                Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog

                With saveFileDialog1
                    .Title = LoadResString(4957)
                    .CheckPathExists = True
                    .Filter = "(*.SI)|*.SI"
                    .FileName = varFileName
                    .InitialDirectory = varPath
                End With

                'Check the file exists or Not
                While fileExist = False
                    If (saveFileDialog1.ShowDialog() = DialogResult.OK) Then
                        varPath = saveFileDialog1.FileName
                    Else
                        If historyOnly = False Then
                            ' Declining to abort reopens the dialog instead of leaving.
                            If UserMessage.ShowWarningQuestionOKCancel(Me, "Redan överförd data kommer inte att sparas i en fil. Är du säker på att du vill avbryta skapandet av filen? ") = DialogResult.OK Then
                                If IsEconomyTypeSie() And GlbUseKasseDagbok Then
                                    CreateSIE = 1
                                    Call CreateDummyEcoExportFile(lngFileEcoExportID, intFileNo, varFileName, startDateFinancialYear, endDateFinancialYear)
                                    Exit Function
                                Else
                                    CreateSIE = -1
                                    Exit Function
                                End If
                            Else
                                fileExist = False
                                Continue While
                            End If
                        ElseIf historyOnly Then
                            CreateSIE = 2
                            Exit Function
                        End If
                    End If
                    ' Answering No to the overwrite question keeps fileExist False, so the
                    ' dialog opens again.
                    If Dir(varPath, vbNormal) <> "" Then
                        If (UserMessage.ShowQuestion(Me, LoadResString(7149)) = DialogResult.No) Then
                            Cursor.Current = System.Windows.Forms.Cursors.Default
                        Else
                            fileExist = True
                        End If
                    Else
                        fileExist = True
                    End If
                End While
            Else
                ' The automatic path writes into the folder of the default file name, with
                ' _ecoExportFilePrefix in front of the file name. The result starts at -1 and
                ' becomes 1 only after the file is written.
                CreateSIE = -1
                _numberOfExportedSieFiles += 1
                Dim exportFolder = System.IO.Path.GetDirectoryName(varFileName)
                Dim inputFile = System.IO.Path.GetFileName(varFileName)
                varPath = System.IO.Path.Combine(exportFolder, _ecoExportFilePrefix & inputFile)

                DisplayOrLogExportMessage("Skapar fil " & varPath, False, False)

            End If

            ' The final path is saved as a per-computer setting before the file is opened.
            _opusSetting.SaveSetting(9000, CType(13, Byte), OPUS.[Global].OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer, varPath)

            Dim varSI As StreamWriter
            ' The header declares #FORMAT PC8, which SIE defines as IBM code page 437 text.
            ' The writer uses the same encoding so that å, ä and ö read correctly. False
            ' overwrites an existing file.
            varSI = My.Computer.FileSystem.OpenTextFileWriter(varPath, False, System.Text.Encoding.GetEncoding("IBM437"))
            ' SIE expects #FLAGGA, #FORMAT and #SIETYP as the first lines, in this order.
            varSI.WriteLine("#FLAGGA 0")
            varSI.WriteLine("#FORMAT PC8")
            varSI.WriteLine("#SIETYP 4")

            PrintToFileSIE(varSI, "#FNAMN """ & account.CompanyName & """")

            If account.ExtendedSie Then
                ' An 11-character org number is written as it is. A 10-digit one gets a hyphen
                ' after the sixth digit, so 5566778899 becomes 556677-8899. Any other length
                ' leaves #ORGNR out.
                If NotDBNullString(rsAccounts.Fields("orgno").Value).Length = 11 Then
                    varSI.WriteLine("#ORGNR " & rsAccounts.Fields("orgno").Value)
                ElseIf NotDBNullString(rsAccounts.Fields("orgno").Value).Length = 10 Then
                    varSI.WriteLine("#ORGNR " & rsAccounts.Fields("orgno").Value.ToString.Insert(6, "-"))
                End If
            End If

            varSI.WriteLine("#PROGRAM ""Opus Dental"" " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
            varSI.WriteLine("#GEN " & VB6.Format(Today, "YYYYMMDD"))

            If (IsDBNull(rsAccounts.Fields("FinancialYearFrom").Value) Or IsDBNull(rsAccounts.Fields("FinancialYearTo").Value)) Then
                ' Without a stored financial year, the calendar year of the file date is used,
                ' written as YYYY0101 YYYY1231.
                varSI.WriteLine("#RAR 0 " & Year(myDateTime) & "0101 " & Year(myDateTime) & "1231")
            Else
                ' Comparing with Nothing treats the default Date #12:00:00 AM# as "no date
                ' given". Only real range dates replace the stored financial year.
                If splitSIEFiles = True And startDateFinancialYear <> Nothing And endDateFinancialYear <> Nothing Then
                    ' Right("00" & n, 2) pads month and day to two digits, so March 1 becomes
                    ' 0301.
                    varSI.WriteLine("#RAR 0 " & Year(startDateFinancialYear) & Strings.Right("00" & Month(startDateFinancialYear), 2) & Strings.Right("00" & Day(startDateFinancialYear), 2) & " " & Year(endDateFinancialYear) & Strings.Right("00" & Month(endDateFinancialYear), 2) & Strings.Right("00" & Day(endDateFinancialYear), 2))
                Else
                    varSI.WriteLine("#RAR 0 " & Year(CDate(rsAccounts.Fields("FinancialYearFrom").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & Strings.Right("00" & Day(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & " " & Year(CDate(rsAccounts.Fields("FinancialYearTo").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2) & Strings.Right("00" & Day(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2))
                End If
            End If
            '## 50701 Start ##
            '50701 utökad SIE
            If account.ExtendedSie Then
                ' The dimension numbers here must match the #OBJEKT lines below. 2 sits under
                ' 1, 4 under 2, and 22 under 4.
                PrintToFileSIE(varSI, "#DIM 1 ""Kostnadsställe"" ")
                PrintToFileSIE(varSI, "#UNDERDIM 2 ""Kostnadsbärare"" 1")
                If account.Employee Then
                    PrintToFileSIE(varSI, "#UNDERDIM 4 ""Anställningsnummer"" 2")
                    PrintToFileSIE(varSI, "#UNDERDIM 22 ""Typ av anställd"" 4")
                End If
            End If

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Utbetal).ExternNo & " """ & account(EconomiAccountInternNo.Utbetal).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Utbetal).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.UtbetalRev).ExternNo & " """ & account(EconomiAccountInternNo.UtbetalRev).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.UtbetalRev).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.MomsUt2).ExternNo & " """ & account(EconomiAccountInternNo.MomsUt2).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.MomsUt2).ExternNo & " S")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.MomsUt3).ExternNo & " """ & account(EconomiAccountInternNo.MomsUt3).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.MomsUt3).ExternNo & " S")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Lager).ExternNo & " """ & account(EconomiAccountInternNo.Lager).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Lager).ExternNo & " T")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Slitage).ExternNo & " """ & account(EconomiAccountInternNo.Slitage).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Slitage).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Lonnekvitter).ExternNo & " """ & account(EconomiAccountInternNo.Lonnekvitter).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Lonnekvitter).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Forbrukn1).ExternNo & " """ & account(EconomiAccountInternNo.Forbrukn1).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Forbrukn1).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Forbrukn2).ExternNo & " """ & account(EconomiAccountInternNo.Forbrukn2).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Forbrukn2).ExternNo & " I")
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Service).ExternNo & " """ & account(EconomiAccountInternNo.Service).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Service).ExternNo & " I")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.MaskinerV).ExternNo & " """ & account(EconomiAccountInternNo.MaskinerV).AccountName & """")

            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.MaskinerV).ExternNo & " K")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Maskiner).ExternNo & " """ & account(EconomiAccountInternNo.Maskiner).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Maskiner).ExternNo & " K")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Instrument_rent).ExternNo & " """ & account(EconomiAccountInternNo.Instrument_rent).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Instrument_rent).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Instrument_dirty).ExternNo & " """ & account(EconomiAccountInternNo.Instrument_dirty).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Instrument_dirty).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Surgical_Instr_Rent).ExternNo & " """ & account(EconomiAccountInternNo.Surgical_Instr_Rent).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Surgical_Instr_Rent).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Surgical_Instr_Dirty).ExternNo & " """ & account(EconomiAccountInternNo.Surgical_Instr_Dirty).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Surgical_Instr_Dirty).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Supply).ExternNo & " """ & account(EconomiAccountInternNo.Supply).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Supply).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Rundvardar).ExternNo & " """ & account(EconomiAccountInternNo.Rundvardar).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Rundvardar).ExternNo & " T")

            ' This account is always named "Opus Landsting", not by its stored AccountName.
            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.InvLose).ExternNo & " ""Opus Landsting""")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.InvLose).ExternNo & " I")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.Noter).ExternNo & " """ & account(EconomiAccountInternNo.Noter).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.Noter).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.DiverseOther).ExternNo & " """ & account(EconomiAccountInternNo.DiverseOther).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.DiverseOther).ExternNo & " T")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.LagerInv).ExternNo & " """ & account(EconomiAccountInternNo.LagerInv).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.LagerInv).ExternNo & " I")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.SlipvaraCons).ExternNo & " """ & account(EconomiAccountInternNo.SlipvaraCons).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.SlipvaraCons).ExternNo & " I")

            PrintToFileSIE(varSI, "#KONTO " & account(EconomiAccountInternNo.SlipvaraRetur).ExternNo & " """ & account(EconomiAccountInternNo.SlipvaraRetur).AccountName & """")
            varSI.WriteLine("#KTYP " & account(EconomiAccountInternNo.SlipvaraRetur).ExternNo & " T")


            If GlbUseKasseDagbok Then
                Dim blnKassaDiff As Boolean = False
                Dim rsAccountsDiverse As Recordset
                rsAccountsDiverse = New ADODB.Recordset
                If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
                rsAccountsDiverse.Open("SELECT ExternNo, AccountName, AccountType FROM Account WHERE (AccountOwner = 2  OR AccountOwner = 8 OR ExternNo = 1575) AND Accounting_ID =" & pubCID, AdoConExp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                If Not rsAccountsDiverse.EOF Then
                    While Not rsAccountsDiverse.EOF
                        Dim varKontoTyp As String
                        varKontoTyp = "K"
                        ' AccountType 1, 2 and 3 map to T, S and I; any other value or null
                        ' counts as a cost account (K).
                        If IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 1 Then
                            varKontoTyp = "T"
                        ElseIf IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 2 Then
                            varKontoTyp = "S"
                        ElseIf IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 3 Then
                            varKontoTyp = "I"
                        Else
                            varKontoTyp = "K"
                        End If
                        If IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) = "1909" Then blnKassaDiff = True

                        PrintToFileSIE(varSI, "#KONTO " & IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) & " """ & IkkeNull(rsAccountsDiverse.Fields("AccountName").Value) & """")
                        varSI.WriteLine("#KTYP " & IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) & " " & varKontoTyp)
                        rsAccountsDiverse.MoveNext()
                    End While
                End If
                ' Account 1909 always gets declared when GlbUseKasseDagbok is set. It is added
                ' under the resource name when the account table has no such account.
                If blnKassaDiff = False Then
                    PrintToFileSIE(varSI, "#KONTO " & 1909 & " """ & OPUS.BusinessLogic.Properties.Resources.KassaDagbok_Account_CheckoutDifference & """")
                    varSI.WriteLine("#KTYP " & 1909 & " K") 'kostnad
                End If
                rsAccountsDiverse.Close()
                rsAccountsDiverse = Nothing

            End If
            'Import Fakturerat es

            If OpusLang = 1 And objNet.Utg1 = 4 Then
                ' Accounts 3361 and 2439 are declared only when OpusLang is 1 and objNet.Utg1
                ' is 4, the same test that guards their #TRANS lines.
                PrintToFileSIE(varSI, "#KONTO " & 3361 & " ""OPUS fakturerat""")
                varSI.WriteLine("#KTYP " & 3361 & " I")
                PrintToFileSIE(varSI, "#KONTO " & 2439 & " ""Fakturerad försäljning""")
                varSI.WriteLine("#KTYP " & 2439 & " I")
            End If

            ' Holds the Boolean as text, so CBool below parses "True" or "False".
            blnUseEnterPriseEcoSettings = Trim(NotDBNullBool(rsAccounts.Fields("UseEnterpriseEcoSettings").Value))

            ' Builds the object list used in every #TRANS line. For example, enterprise centre
            ' 100 and business centre 20 give "1" "100" "2" "20". The enterprise pair is
            ' included only when the business uses the enterprise settings.
            If account.ExtendedSie And account.CostCenter Then
                If CBool(blnUseEnterPriseEcoSettings) Then
                    strCostCenter = Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value))
                End If
                Dim strBusinessCostCenter = Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value))
                ' A non-zero Length counts as True here.
                If strCostCenter.Length Then strCostCenter = """1"" """ & strCostCenter & """"
                If strBusinessCostCenter.Length Then
                    If strCostCenter.Length Then strCostCenter &= " "
                End If
                strCostCenter &= """2"" """ & strBusinessCostCenter & """"
            End If

            'Options
            If account.ExtendedSie Then
                If CBool(blnUseEnterPriseEcoSettings) Then
                    If Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value)).Length Then
                        PrintToFileSIE(varSI, "#OBJEKT 1 " & """" & Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value)) & """ """ & Trim(NotDBNullString(rsAccounts.Fields("EnterpriseCompanyName").Value)) & """")
                    End If
                End If
                ' The #OBJEKT lines declare the cost-centre codes that the #TRANS lines refer
                ' to, together with the company names.
                If Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value)).Length Then
                    PrintToFileSIE(varSI, "#OBJEKT 2 " & """" & Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value)) & """ """ & Trim(NotDBNullString(rsAccounts.Fields("BusinessCompanyName").Value)) & """")
                End If

                'List employeetype
                If account.Employee Then
                    ' The employee objects are limited to journals that belong to this export:
                    ' the file's items on re-export, otherwise lngSIEExportID.
                    strSQL = "SELECT (SELECT MAX(CAST(OptionalEmployeeNo AS Int)) from Employee) as maxemployyeno, EmployeeNo, OptionalEmployeeNo, FirstName, LastName from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID "
                    If exportedID > 0 Then
                        strSQL = strSQL & " where EcoExport_ID IN (SELECT EcoExport_ID FROM EcoExportItem WHERE Exported_ID = " & exportedID & ") GROUP BY EmployeeNo, OptionalEmployeeNo, FirstName, LastName"
                    Else
                        strSQL = strSQL & " where EcoExport_ID = " & lngSIEExportID & "  GROUP BY EmployeeNo, OptionalEmployeeNo, FirstName, LastName"
                    End If

                    Dim rsEmployee As Recordset
                    rsEmployee = New Recordset
                    rsEmployee.Open(strSQL, AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rsEmployee.EOF Then
                        While Not rsEmployee.EOF

                            ' OptionalEmployeeNo is used when present. Otherwise EmployeeNo is
                            ' padded with zeros to four characters, so 7 becomes "0007".
                            Dim empNo = NotDBNullString(rsEmployee.Fields("OptionalEmployeeNo").Value)
                            If String.IsNullOrWhiteSpace(empNo) Then
                                empNo = Trim(NotDBNullString(rsEmployee.Fields("EmployeeNo").Value))
                                empNo = empNo.PadLeft(4, "0"c)
                            End If
                            empNo = Trim(empNo)
                            PrintToFileSIE(varSI, "#OBJEKT 4 " & """" & empNo & """ """ & Trim(NotDBNullString(rsEmployee.Fields("FirstName").Value)) & " " & Trim(NotDBNullString(rsEmployee.Fields("LastName").Value)) & """")

                            rsEmployee.MoveNext()
                        End While
                    End If
                    rsEmployee.Close()

                    strSQL = "SELECT EmployeeType from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID "
                    If exportedID > 0 Then
                        ' Employee types are read from the first EcoExport_ID of the file
                        ' only, unlike the employee list above.
                        strSQL = strSQL & " where EcoExport_ID = (SELECT TOP 1 EcoExport_ID FROM EcoExportItem WHERE Exported_ID = " & exportedID & ") GROUP BY EmployeeType"
                    Else
                        strSQL = strSQL & " where EcoExport_ID = " & lngSIEExportID & "  GROUP BY EmployeeType"
                    End If

                    rsEmployee = New Recordset
                    rsEmployee.Open(strSQL, AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rsEmployee.EOF Then
                        While Not rsEmployee.EOF
                            ' The type code is written as the object id, with the name from
                            ' GetEmployeeType.
                            PrintToFileSIE(varSI, "#OBJEKT 22 " & """" & Trim(NotDBNullString(rsEmployee.Fields("EmployeeType").Value)) & """ """ & GetEmployeeType(NotDBNullInt(rsEmployee.Fields("EmployeeType").Value)) & """")
                            rsEmployee.MoveNext()
                        End While
                    End If
                    rsEmployee.Close()


                    rsEmployee = Nothing
                End If
            End If

            ' Collects the day's other-account rows; it is replaced with a new list after each
            ' voucher.
            arrTrans = New ArrayList


            ' Rows arrive ordered by CompRegDate, so each calendar day's rows come together.
            ' Totals build up row by row, and hasMoreRows is set when the next row falls on
            ' another day or the rows run out. At that point one #VER voucher for the finished
            ' day is written and every total is reset. For example, rows dated the 3rd, the
            ' 3rd and the 4th give two vouchers.
            While rsAccounts.EOF = False Or hasMoreRows = True

                If rsAccounts.EOF = False Or hasMoreRows = True Then
                    If rsAccounts.EOF = False Then
                        currentDate = rsAccounts.Fields("RegDate").Value
                        Select Case IkkeNullTall(rsAccounts.Fields("InternalAccount").Value)
                            Case EconomiAccountInternNo.Utbetal ' Utbetal
                                int300 = int300 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.UtbetalRev ' Utbetal reversal
                                ' Reversal amounts change sign as they are summed, so a stored
                                ' 150.00 is written as -150.00. The same applies to
                                ' SlipvaraCons.
                                int309 = int309 + (IkkeNullTall(rsAccounts.Fields("Amount").Value) * -1)
                            Case EconomiAccountInternNo.MomsUt2 ' Moms ut
                                int200 = int200 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.MomsUt3 ' Moms ut
                                int201 = int201 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Lager ' Lager
                                int107 = int107 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Slitage ' Service
                                int302 = int302 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Lonnekvitter ' Användning av pallar
                                int305 = int305 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Service ' Service
                                int303 = int303 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Forbrukn1 ' Förbrukning 1
                                int406 = int406 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Forbrukn2 ' Förbrukning 2
                                int407 = int407 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.MaskinerV ' Maskiner V
                                int400 = int400 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Instrument_rent ' Instrument rent
                                int100 = int100 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Instrument_dirty ' Instrument dirty
                                int101 = int101 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Surgical_Instr_Rent ' S-utrust rent
                                int102 = int102 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Surgical_Instr_Dirty ' S-utrust dirty
                                int106 = int106 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Supply
                                int105 = int105 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.SlipvaraRetur
                                int308 = int308 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Rundvardar
                                int103 = int103 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.LagerInv
                                int306 = int306 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.InvLose
                                int301 = int301 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.Noter ' Noter
                                int104 = int104 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.DiverseOther
                                int108 = int108 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.SlipvaraCons ' Slipvara
                                int307 = int307 + (IkkeNullTall(rsAccounts.Fields("Amount").Value) * -1)

                            ' Internal accounts not listed above are exported only when
                            ' GlbUseKasseDagbok is set; otherwise their amounts are left out
                            ' of the voucher.
                            Case Else
                                If GlbUseKasseDagbok Then
                                    If IkkeNullTall(rsAccounts.Fields("ExternalAccount").Value) = 1909 Then
                                        ' Every account-1909 row of the day is merged into one
                                        ' total, which is written as a single #TRANS line.
                                        dblBeloppKassaDifferens = dblBeloppKassaDifferens + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                                    Else
                                        ' Other accounts are kept one entry per row as
                                        ' {external account, amount} strings. Two rows with
                                        ' the same account on one day therefore give two
                                        ' #TRANS lines.
                                        Dim kontoTrans As String() = New String() {CStr(IkkeNullTall(rsAccounts.Fields("ExternalAccount").Value)), CStr(IkkeNullTall(rsAccounts.Fields("Amount").Value))}
                                        arrTrans.Add(kontoTrans)
                                    End If
                                End If
                        End Select
                        rsAccounts.MoveNext()

                        If rsAccounts.EOF Then
                            hasMoreRows = True
                        Else
                            ' Only the date part is compared. A later time on the same day
                            ' continues the current voucher instead of starting a new one.
                            newCurrentDate = CDate(rsAccounts.Fields("RegDate").Value)
                            'Compares only dates, not timestamps
                            Dim cmpCurrentDate = New DateTime(currentDate.Year, currentDate.Month, currentDate.Day)
                            Dim cmpNewCurrentDate = New DateTime(newCurrentDate.Year, newCurrentDate.Month, newCurrentDate.Day)
                            If cmpCurrentDate <> cmpNewCurrentDate Then hasMoreRows = True
                        End If
                    End If


                    If hasMoreRows Then

                        ' Series and verification number are left empty ("" ""), so the
                        ' program importing the file assigns them. The date is the day of the
                        ' rows just summed.
                        varSI.WriteLine("#VER """" """" " & VB6.Format(currentDate, "YYYYMMDD") & " ""Opus""")
                        'Check if the figures is to small

                        int300 = VB6.Format(int300, "####0.00")
                        ' Each day total is rounded to two decimals by formatting it and
                        ' assigning the string back to the Double. For example, 12.3456
                        ' becomes "12.35", then 12.35. The zero checks below therefore skip
                        ' totals that round to 0.00.
                        int309 = VB6.Format(int309, "####0.00")
                        int200 = VB6.Format(int200, "####0.00")
                        int201 = VB6.Format(int201, "####0.00")
                        ' int305 and int302 are Object. CDbl keeps a Double in them; without
                        ' it the formatted String itself would be stored.
                        int305 = CDbl(VB6.Format(int305, "####0.00"))
                        int302 = CDbl(VB6.Format(int302, "####0.00"))
                        int303 = VB6.Format(int303, "####0.00")
                        int406 = VB6.Format(int406, "####0.00")
                        int407 = VB6.Format(int407, "####0.00")
                        int400 = VB6.Format(int400, "####0.00")
                        int100 = VB6.Format(int100, "####0.00")
                        int101 = VB6.Format(int101, "####0.00")
                        int102 = VB6.Format(int102, "####0.00")
                        int103 = VB6.Format(int103, "####0.00")
                        int104 = VB6.Format(int104, "####0.00")
                        int105 = VB6.Format(int105, "####0.00")
                        int106 = VB6.Format(int106, "####0.00")
                        int107 = VB6.Format(int107, "####0.00")
                        int108 = VB6.Format(int108, "####0.00")
                        int301 = VB6.Format(int301, "####0.00")
                        int306 = VB6.Format(int306, "####0.00")
                        int307 = VB6.Format(int307, "####0.00")
                        int308 = VB6.Format(int308, "####0.00")

                        If GlbUseKasseDagbok Then
                            dblBeloppKassaDifferens = VB6.Format(dblBeloppKassaDifferens, "####0.00")
                            dblBeloppTrans = VB6.Format(dblBeloppTrans, "####0.00")
                        End If

                        varSI.WriteLine("{")

                        ' With extended SIE and employee objects, these accounts go through
                        ' CreateSIEProvider. The day totals here only decide whether it is
                        ' called; the amounts themselves are not passed to it.
                        If account.ExtendedSie AndAlso account.Employee Then
                            If int300 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.Utbetal, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int309 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.UtbetalRev, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int303 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.Service, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int406 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.Forbrukn1, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int407 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.Forbrukn2, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int200 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.MomsUt2, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int201 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.MomsUt3, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int107 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.Lager, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                            If int108 <> 0 Then
                                CreateSIEProvider(varSI, exportedID, EconomiAccountInternNo.DiverseOther, account, currentDate, strCostCenter, startDateFinancialYear, endDateFinancialYear, lngSIEExportID)
                            End If
                        Else

                            If int300 <> 0 Then
                                ' VB6.Format follows the current culture, which may use a
                                ' decimal comma. The Replace makes SIE's decimal point
                                ' certain, so -1234.5 is written as "-1234.50".
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Utbetal).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int300, "###0.00"), ",", "."))
                            End If
                            If int309 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.UtbetalRev).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int309, "###0.00"), ",", "."))
                            End If

                            If int303 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Service).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int303, "###0.00"), ",", "."))
                            End If

                            If int406 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Forbrukn1).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int406, "###0.00"), ",", "."))
                            End If
                            If int407 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Forbrukn2).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int407, "###0.00"), ",", "."))
                            End If

                            If int200 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.MomsUt2).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int200, "###0.00"), ",", "."))
                            End If

                            If int201 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.MomsUt3).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int201, "###0.00"), ",", "."))
                            End If

                            If int107 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Lager).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int107, "###0.00"), ",", "."))
                            End If
                            If int108 <> 0 Then
                                varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.DiverseOther).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int108, "###0.00"), ",", "."))
                            End If

                        End If

                        ' These accounts are written with the cost-centre objects only,
                        ' whatever the employee setting.
                        If int302 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Slitage).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int302, "###0.00"), ",", "."))
                        End If
                        If int305 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Lonnekvitter).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int305, "###0.00"), ",", "."))
                        End If

                        If int400 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.MaskinerV).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int400, "###0.00"), ",", "."))
                        End If
                        If int100 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Instrument_rent).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int100, "###0.00"), ",", "."))
                        End If
                        If int101 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Instrument_dirty).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int101, "###0.00"), ",", "."))
                        End If
                        If int102 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Surgical_Instr_Rent).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int102, "###0.00"), ",", "."))
                        End If
                        If int106 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Surgical_Instr_Dirty).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int106, "###0.00"), ",", "."))
                        End If
                        If int105 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Supply).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int105, "###0.00"), ",", "."))
                        End If
                        If int308 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.SlipvaraRetur).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int308, "###0.00"), ",", "."))
                        End If
                        If int103 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Rundvardar).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int103, "###0.00"), ",", "."))
                        End If
                        If int301 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.InvLose).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int301, "###0.00"), ",", "."))
                        End If
                        If int104 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.Noter).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int104, "###0.00"), ",", "."))
                        End If
                        If int306 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.LagerInv).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int306, "###0.00"), ",", "."))
                        End If
                        If int307 <> 0 Then
                            varSI.WriteLine("    #TRANS " & account(EconomiAccountInternNo.SlipvaraCons).ExternNo & " {" & strCostCenter & "} " & Replace(VB6.Format(int307, "###0.00"), ",", "."))
                        End If

                        If GlbUseKasseDagbok Then
                            If dblBeloppKassaDifferens <> 0 Then
                                varSI.WriteLine("    #TRANS " & 1909 & " {" & strCostCenter & "} " & Replace(VB6.Format(dblBeloppKassaDifferens, "###0.00"), ",", "."))
                            End If
                        End If

                        If GlbUseKasseDagbok Then
                            If arrTrans.Count <> 0 Then

                                ' Entries with amount 0 are skipped, the same as for the fixed
                                ' accounts.
                                For intLoop = 0 To arrTrans.Count - 1
                                    Dim arr As String() = arrTrans(intLoop)
                                    dblBeloppTrans = CDbl(arr(1))
                                    If dblBeloppTrans <> 0 Then
                                        varSI.WriteLine("    #TRANS " & arr(0) & " {" & strCostCenter & "} " & Replace(VB6.Format(dblBeloppTrans, "###0.00"), ",", "."))
                                    End If
                                Next
                            End If
                        End If

                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            'Import Fakturerat aservice

                            If int3361 <> 0 Then
                                varSI.WriteLine("    #TRANS " & 3361 & " {" & strCostCenter & "} " & Replace(VB6.Format(int3361, "###0.00"), ",", "."))
                            End If

                            If int2439 <> 0 Then
                                varSI.WriteLine("    #TRANS " & 2439 & " {" & strCostCenter & "} " & Replace(VB6.Format(int2439, "###0.00"), ",", "."))
                            End If

                        End If

                        ' Everything collected for the day must be cleared here. A total left
                        ' out of this reset would be carried into the next day's voucher.
                        varSI.WriteLine("}")
                        int300 = 0
                        int309 = 0
                        int200 = 0
                        int201 = 0
                        int302 = 0
                        int305 = 0
                        int303 = 0
                        int406 = 0
                        int407 = 0
                        int400 = 0
                        int100 = 0
                        int101 = 0
                        int102 = 0
                        int103 = 0
                        int104 = 0
                        int105 = 0
                        int106 = 0
                        int107 = 0
                        int108 = 0
                        int307 = 0
                        int306 = 0
                        int301 = 0
                        int308 = 0
                        int3361 = 0
                        int2439 = 0

                        dblBeloppTrans = 0
                        dblBeloppKassaDifferens = 0
                        arrTrans = New ArrayList
                    End If

                End If
                ' Clearing the day-end flag here lets the loop stop once the voucher for the
                ' last day has been written on EOF.
                hasMoreRows = False
                rowNo = rowNo + 1
            End While
            varSI.Close()
            CreateSIE = 1

        End If

        rsAccounts.Close()
        rsAccounts = Nothing
        account = Nothing


        ' Only a negative exportedID registers a new file. Re-exporting an existing file
        ' (positive id) leaves FileEcoExport and the items untouched.
        If CreateSIE = 1 And exportedID < 0 Then
            ' set CreateSIE to error code, e.g. all files should have been exported already
            CreateSIE = -1
            Dim rsFileEcoExport As Recordset
            rsFileEcoExport = New Recordset
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            ' The filter on id -1 opens an empty, updatable recordset so that AddNew can
            ' insert one row.
            rsFileEcoExport.Open("SELECT TOP 1 FileEcoExportID, Company_ID, user_id, FileDate, FileNo, FileName FROM FileEcoExport WHERE FileEcoExportID = -1", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            rsFileEcoExport.AddNew()
            rsFileEcoExport.Fields("Company_ID").Value = pubCID
            rsFileEcoExport.Fields("user_id").Value = OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID
            rsFileEcoExport.Fields("FileDate").Value = Now
            rsFileEcoExport.Fields("FileNo").Value = intFileNo
            rsFileEcoExport.Fields("FileName").Value = varFileName
            rsFileEcoExport.Update()
            ' Reads back the key of the row just added; the update below stamps it on the
            ' items.
            lngFileEcoExportID = rsFileEcoExport.Fields("FileEcoExportID").Value
            rsFileEcoExport.Close()
            ' Uses the same company and date range as the selection of unexported rows. If one
            ' filter changes and the other does not, items get marked as exported without
            ' having been written, or are exported again.
            AdoConExp.Execute("UPDATE EcoExportItem SET Exported_ID = " & lngFileEcoExportID & " WHERE Exported_ID IS NULL AND EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ") AND Regdate >= " & sqlDato(startDateFinancialYear, False, "00:00:00") & " And RegDate <= " & sqlDato(endDateFinancialYear, False, "23:59:59"))
            CreateSIE = 1
        End If


        Exit Function

' Any error restores the default cursor. Error 32755 passes without a message. Other errors are
' logged in automatic mode and shown to the user otherwise.
Err_Renamed:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        FileClose(1)

        If Err.Number <> 32755 Then
            If IsAutomaticEcoExport Then
                DisplayOrLogExportMessage("CreateSIE error", False, False)
            Else
                VisErr("frmOmsetn, CreateSIE")
                Exit Function
            End If
        End If
        Exit Function

    End Function
    ' From frmOmsetn.12.vb: TransferGalbemex waits: HentData is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Returns -1 when the transfer is stopped or the user reports a failed import. Otherwise it
    ''' keeps whatever HentData returned.
    ''' </summary>
    Private Function TransferGalbemex() As Integer

        Dim strProgPath As String
        Dim regKey As RegistryKey

        ' An empty date gives -1 with no message shown to the user.
        If strValgtDato = "" Then
            'Skal ikke være mulig da rutinen ikke startes hvis dato ikke er angitt...
            TransferGalbemex = -1
            Exit Function
        End If


        ' A missing registry key and a missing PROG_PATH value both end up as an empty path, which
        ' is caught below.
        regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Galbemex\Galbemex Business\CurrentVersion\Miscellaneous\")

        If regKey Is Nothing Then
            strProgPath = ""
        Else
            strProgPath = regKey.GetValue("PROG_PATH", "")
        End If

        If strProgPath = "" Then
            TransferGalbemex = -1
            UserMessage.ShowInformation(Me, LoadResString(3404))
            Exit Function
        End If

        ' MkDir creates only the last folder level, so the folder named by PROG_PATH must already
        ' exist.
        If Dir(strProgPath & "\Import", FileAttribute.Directory) = "" Then
            MkDir(strProgPath & "\Import")
        End If

        'Legger opp selve balansen
        Dim Consnostro As Double
        Dim Conssum As Double
        Dim Consbunad As Double
        Dim Consbunker As Double
        Dim ConsMyndEgen As Double
        Dim Conskontanter As Double
        Dim Conspost As Double
        Dim Consinnv As Double
        Dim Consuts As Double
        Dim Conskonsign As Double
        Dim Conslev As Double

        Dim Consdato As String

        Dim objOpusKonto As New clsAccounts
        Dim strFilNavn As String
        Dim strGalbemexKontoPlan As String
        Dim strEDB_Firma As String
        Dim strLopnr As String
        Dim strKasse As String
        Dim strDepartmentNo As String

        objOpusKonto.GetByAccountingID(pubCID)
        strEDB_Firma = objOpusKonto.CompanyNo
        strKasse = objOpusKonto.User
        strLopnr = objOpusKonto.Password
        strDepartmentNo = objOpusKonto.DepartmentNo
        strGalbemexKontoPlan = OpusGlobal.Instance.Setting.GetSetting(9005, 4)

        'Kontroller konstanter
        If strGalbemexKontoPlan = "" Then
            OpusGlobal.Instance.Setting.SaveSetting(9005, 4, "3839")
            strGalbemexKontoPlan = "3839"
        End If

        If strDepartmentNo = "" Then strDepartmentNo = "0"

        ' The name has the form YYMMDD & "OPUS" & company & department & ".txt". For example,
        ' company 12 and department 0 give YYMMDD & "OPUS120.txt". A second run on the same day
        ' reuses the name.
        strFilNavn = VB6.Format(Today, "YYMMDD") & "OPUS" & strEDB_Firma & strDepartmentNo & ".txt"

        'Setter avkrysning av menyvalg
        Me.chkTOM.CheckState = CheckState.Checked
        Me.chkVisDag.CheckState = CheckState.Checked
        Me.chkVisNavn.CheckState = CheckState.Unchecked
        Me.chkVisNavn.Enabled = False
        Me.FellesOpt.Checked = True
        Me.chkEjRefDato.CheckState = CheckState.Unchecked

        ' On -1 no file is written and the program is not started.
        TransferGalbemex = HentData(False, False, True, MainOpus.HentSisteOvfID(), 0, 0, Date.MinValue, Date.MinValue, Nothing, 0, False, False)

        If TransferGalbemex = -1 Then
            Exit Function
        End If

        ' Footers are read by fixed column position, so moving or inserting grid columns changes
        ' which total lands in which posting. Formatting rounds to two decimals before CDbl, e.g.
        ' 1234.567 becomes 1234.57.
        Consnostro = CDbl(VB6.Format(SS.Columns(4).FooterText, "####0.00"))
        Conssum = CDbl(VB6.Format(SS.Columns(6).FooterText, "####0.00"))
        Consbunad = CDbl(VB6.Format(SS.Columns(7).FooterText, "####0.00"))
        Consbunker = CDbl(VB6.Format(SS.Columns(9).FooterText, "####0.00"))
        Conskontanter = CDbl(VB6.Format(SS.Columns(10).FooterText, "####0.00"))
        ConsMyndEgen = CDbl(VB6.Format(SS.Columns(11).FooterText, "####0.00"))
        Conspost = CDbl(VB6.Format(SS.Columns(12).FooterText, "####0.00"))
        Consuts = CDbl(VB6.Format(SS.Columns(13).FooterText, "####0.00"))
        Consinnv = CDbl(VB6.Format(SS.Columns(15).FooterText, "####0.00"))
        Conskonsign = CDbl(VB6.Format(SS.Columns(22).FooterText, "####0.00"))
        Conslev = CDbl(VB6.Format(SS.Columns(34).FooterText, "####0.00"))

        ' Consdato is used as both batch number and voucher number. Department 0 gives just
        ' YYMMDD, while department 3 gives YYMMDD & "3".
        If strDepartmentNo = "0" Then
            Consdato = VB6.Format(Today, "YYMMDD")
        Else
            Consdato = VB6.Format(Today, "YYMMDD") & strDepartmentNo
        End If

        ' OpenMode.Output truncates an existing file of the same name.
        FileOpen(1, strProgPath & "\Import\" & strFilNavn, OpenMode.Output)

        PrintLine(1, "@Firm_Begin(" & strEDB_Firma & ")")
        Print(1, "@VISIBLE(1)")
        PrintLine(1, "@Import_Method (1)")
        PrintLine(1, "@WaBnd (=BndNo,Descr,ValDt,AcYr,AcPr)")
        ' Field order must follow the @WaBnd list above: batch, description, value date, year,
        ' period.
        PrintLine(1, """" & Consdato & """ ""OPUS"" """ & VB6.Format(Today, "YYYYMMDD") & """ """ & VB6.Format(Today, "YYYY") & """ """ & VB6.Format(Today, "MM") & """")
        PrintLine(1, "@WaVo")
        ' Every voucher line below must supply these 17 fields in this order. The account goes in
        ' the 5th field (CrAcNo) or the 6th (DbAcNo), and the other is left "".
        PrintLine(1, "(BndNo,LnNo,VoNo,VoDt,CrAcNo,DbAcNo,TxT,R1,R2,VoTp,DbAcCl,DbTxCd,CrAcCl,CrTxCd,Am,DbTrnCl,CrTrnCl)")

        ' The sign picks the side and the amount is always written positive. A positive difference
        ' goes in CrAcNo, a negative one goes in DbAcNo and is negated. A zero total writes no
        ' line. The Replace turns a culture comma into the dot the file expects, e.g. "1234,50"
        ' becomes "1234.50".
        If Consnostro - Consinnv > 0 Then
            PrintLine(1, """" & Consdato & """ ""100"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(300).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consnostro - Consinnv), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consnostro - Consinnv < 0 Then
            PrintLine(1, """" & Consdato & """ ""100"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(300).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(((Consnostro - Consinnv) * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conssum < 0 Then
            PrintLine(1, """" & Consdato & """ ""101"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(100).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conssum * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conssum > 0 Then
            PrintLine(1, """" & Consdato & """ ""101"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(100).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conssum, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If


        If Consbunad < 0 Then
            PrintLine(1, """" & Consdato & """ ""102"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(101).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consbunad * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consbunad > 0 Then
            PrintLine(1, """" & Consdato & """ ""102"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(101).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consbunad, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consbunker < 0 Then
            PrintLine(1, """" & Consdato & """ ""103"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(103).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consbunker * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consbunker > 0 Then
            PrintLine(1, """" & Consdato & """ ""103"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(103).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consbunker, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conskontanter < 0 Then
            PrintLine(1, """" & Consdato & """ ""104"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(105).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conskontanter * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conskontanter > 0 Then
            PrintLine(1, """" & Consdato & """ ""104"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(105).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conskontanter, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If ConsMyndEgen < 0 Then
            PrintLine(1, """" & Consdato & """ ""105"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(106).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((ConsMyndEgen * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf ConsMyndEgen > 0 Then
            PrintLine(1, """" & Consdato & """ ""105"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(106).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(ConsMyndEgen, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conspost > 0 Then
            PrintLine(1, """" & Consdato & """ ""106"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(302).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conspost, "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conspost < 0 Then
            PrintLine(1, """" & Consdato & """ ""106"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(302).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conspost * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consuts < 0 Then
            PrintLine(1, """" & Consdato & """ ""107"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(400).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consuts * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consuts > 0 Then
            PrintLine(1, """" & Consdato & """ ""107"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(400).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consuts, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consinnv > 0 Then
            PrintLine(1, """" & Consdato & """ ""108"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(303).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consinnv, "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consinnv < 0 Then
            PrintLine(1, """" & Consdato & """ ""108"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(303).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consinnv * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conskonsign < 0 Then
            PrintLine(1, """" & Consdato & """ ""109"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(107).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conskonsign * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conskonsign > 0 Then
            PrintLine(1, """" & Consdato & """ ""109"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(107).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conskonsign, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conslev < 0 Then
            PrintLine(1, """" & Consdato & """ ""110"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(304).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conslev * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conslev > 0 Then
            PrintLine(1, """" & Consdato & """ ""110"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(304).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conslev, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If


        ' This record and @Firm_End must come after all voucher lines so the firm block is closed.
        PrintLine(1, "@OPEN_WINDOW(" & strGalbemexKontoPlan & ")")
        PrintLine(1, "@Firm_End (" & strEDB_Firma & ")")
        ' The file has to be closed before Shell so the program reads the complete contents.
        FileClose(1)

        objOpusKonto = Nothing

        Call Utskrift(False)

        ' User and password come from the account record and are passed on the command line. The
        ' import file path is quoted. Shell returns without waiting for the import to finish.
        Shell(strProgPath & "\VBus.exe /u" & strKasse & " /p" & strLopnr & "  /r""" & strProgPath & "\Import\" & strFilNavn & """", AppWinStyle.NormalFocus)

        ' Because the result of the import cannot be read back, the user's answer decides success.
        ' Answering No returns -1, and the file stays in the Import folder.
        If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
            UserMessage.ShowInformation(Me, LoadResString(3357))
            TransferGalbemex = -1
            Exit Function
        End If

    End Function
    ' From frmOmsetn.13.vb: CreateEconomyFile waits: Type frmSplitSIEView is not defined.
    Private Function CreateEconomyFile(ByRef bTransactionStarted As Boolean, ByVal journalRows As List(Of Integer), ByRef tempDtmStartDate As Date, ByRef tempDtmEndDate As Date, ByRef lngFileEcoExportID As Long, ByVal lngSIEExportID As Long) As Integer

#If Not DEBUG Then
        On Error GoTo ERR_Renamed
#End If

        ' Other economy types create no file and report success as 1.
        If UpgradeSupport.IsEconomyTypeSie() Then

            ' This is cleared before CreateSIE can fill it in.
            lngFileEcoExportID = 0

            Dim str As String = String.Join(",", journalRows)

            Dim showSplitSIEFileMessage As MsgBoxResult

            Dim fromJournalID As Integer = 0, toJournalID As Integer = 0
            ' str is a string, so this is true whenever journalRows has any entries.
            If str.Count > 0 Then
                fromJournalID = journalRows.Min()
                toJournalID = journalRows.Max()
            End If

            Dim tempDtmStartDate2 As Date
            Dim tempDtmEndDate2 As Date

            showSplitSIEFileMessage = CheckSplitSIEFile(tempDtmStartDate, tempDtmEndDate, tempDtmStartDate2, tempDtmEndDate2)

            ' Yes or Ok means two files, No means one file, and anything else cancels the export.
            If showSplitSIEFileMessage = MsgBoxResult.Yes Or showSplitSIEFileMessage = MsgBoxResult.Ok Then
                splitSIEFiles = True
            ElseIf showSplitSIEFileMessage = MsgBoxResult.No Then
                splitSIEFiles = False
            Else 'Cancel
                Return -1
            End If

            Dim splitDialogResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None

            If splitSIEFiles Then
                Dim ds As New DataSet
                Dim dt As DataTable = arrGrid.DataTable.Copy()
                ds.Tables.Add(dt)

                Dim frm As New frmSplitSIEView(ds, tempDtmStartDate, tempDtmEndDate, tempDtmStartDate2, tempDtmEndDate2)

                ' An automatic export accepts the proposed year limits without showing the split
                ' view.
                If IsAutomaticEcoExport Then
                    splitDialogResult = Windows.Forms.DialogResult.OK
                Else
                    splitDialogResult = frm.ShowDialog()
                End If

                If splitDialogResult = Windows.Forms.DialogResult.OK Then

                    tempDtmStartDate = frm.GetCurrentFinancialYearStart()
                    tempDtmEndDate = frm.GetCurrentFinancialYearEnd()
                    tempDtmStartDate2 = frm.GetOtherFinancialYearStart()
                    tempDtmEndDate2 = frm.GetOtherFinancialYearEnd()

                End If

            End If

            Dim tempFileID As Integer
            Dim tempFileID2 As Integer

            If splitSIEFiles And splitDialogResult = Windows.Forms.DialogResult.OK Then
                Dim tempFilterString As String = String.Empty

                If str.Count > 0 Then
                    ' The range from the lowest to the highest ID marks every unexported 'U' row
                    ' of this clinic in between, not just the listed rows. Unlike the single-file
                    ' path, this runs even when lngEcoExportID is 0.
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID >= " & fromJournalID & " AND ID <= " & toJournalID)
                End If

                tempDateSIEFrom = tempDtmStartDate
                tempDateSIETo = tempDtmEndDate
                ' The range is half-open: adding a day to the end keeps rows from any time on the
                ' last day.
                tempFilterString = SS.Columns(2).DataField & " >= " & sqlDato(tempDtmStartDate, False) & " AND " & SS.Columns(2).DataField & " < " & sqlDato(tempDtmEndDate.AddDays(1), False)

                arrGrid.DataTable.DefaultView.RowFilter = tempFilterString
                ' Footers are recomputed so the totals match only the rows in this year's filter.
                RefreshFooters()
                tempFileID = CreateSIE(-1, lngSIEExportID, tempDtmStartDate, tempDtmEndDate, False, lngFileEcoExportID, checkTransactionIsOk)

                ' The second year's file is always created with this flag False.
                checkTransactionIsOk = False

                tempDateSIEFrom = tempDtmStartDate2
                tempDateSIETo = tempDtmEndDate2
                tempFilterString = SS.Columns(2).DataField & " >= " & sqlDato(tempDtmStartDate2, False) & " AND " & SS.Columns(2).DataField & " < " & sqlDato(tempDtmEndDate2.AddDays(1), False)

                arrGrid.DataTable.DefaultView.RowFilter = tempFilterString
                RefreshFooters()
                tempFileID2 = CreateSIE(-1, lngSIEExportID, tempDtmStartDate2, tempDtmEndDate2, False, lngFileEcoExportID, checkTransactionIsOk)

                arrGrid.DataTable.DefaultView.RowFilter = String.Empty
                RefreshFooters()

                If tempFileID = -1 Then
                    If checkTransactionIsOk = True Then
                        If tempFileID2 = -1 Then
                            If checkTransactionIsOk = True Then
                                DisplayOrLogExportMessage(UpgradeSupport.LoadResString(3357), False, False)
                                Return -1
                            End If
                        End If
                    End If
                End If

                ' The result is -1 only when both files failed. Otherwise it is the larger file
                ' ID.
                Return Math.Max(tempFileID, tempFileID2)

            ElseIf splitDialogResult = Windows.Forms.DialogResult.Cancel Then
                Return -1
            Else
                If str.Count > 0 And lngEcoExportID > 0 Then
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID >= " & fromJournalID & " AND ID <= " & toJournalID)
                End If
                SisteID = CreateSIE(-1, lngSIEExportID, tempDtmStartDate, tempDtmEndDate, False, lngFileEcoExportID, False)
                Return SisteID
            End If

        Else
            Return 1
        End If

#If Not DEBUG Then
        Exit Function
' Only release builds trap errors. Here they are reported through VisErr and the function returns
' -1.
ERR_Renamed:
        Call VisErr("CreateEconomyFile")
        Return -1
#End If
    End Function
    ' From frmOmsetn.14.vb: CreateDevis waits: Day is an Enum type and cannot be used as an expression.
    ''' <summary>
    ''' Returns 1 only when the export call reports success. Otherwise it returns 0: missing
    ''' responsibility number, no rows, an unbalanced file, a failed export or a trapped error.
    ''' </summary>
    Public Function CreateDevis(ByVal overforingsID As Integer, ByVal dtmDate As Date) As Integer
        'Skapar skrivning till fakturasystemet
        Dim strInnehall As String = ""
        Dim lngAnvandarnummer As Long = 0
        Dim lngKundnummer As Long
        Dim sSumma As Double = 0
        ' Counts written account lines, not an amount. It becomes the line count in the trailer.
        Dim sumStartAmount As Long = 0
        Dim dblKONTOINBET As Double
        Dim dblKORTINBET As Double
        Dim dblCENTRINBET As Double
        Dim dblPOSTGIROINBET As Double
        Dim dblARVODE As Double
        Dim dblFORSALJNING As Double
        Dim dblFINAVG As Double
        Dim dblRANTA As Double
        Dim dblFK_ANDEL As Double
        Dim dblBETALNINGFK As Double
        Dim dblUTESTAENDE As Double
        Dim dblMOMS1 As Double
        Dim dblMOMS2 As Double
        Dim dblAVSKRIVNINGAR As Double
        Dim strFoljeObj As ADODB.Recordset
        Dim strSql As String
        Dim strText As String
        Dim sObject As Object
        Dim intVersion As Integer
        Dim blnNewDate As Boolean
        Dim accCollection As clsAccounts

        ' Checked before the error handler is active. A responsibility number that is not exactly
        ' 4 characters stops the export with 0.
        If (CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, Opus.Data.Main.BusinessBase).ResponsibilityNo).Length <> 4 Then
            MsgBox("Det saknas ett ansvarsnummer på företages registerkort.", MsgBoxStyle.Exclamation)
            Return 0
        End If
        lngAnvandarnummer = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, Opus.Data.Main.BusinessBase).ResponsibilityNo
        'felroutin.
        On Error GoTo ErrorHandler

        'Läs av databasen
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = UpgradeSupport.AdoCon
        End If

        '*****************************
        'Skriv export fil.
        '******************+************
        lngKundnummer = overforingsID

        'Bygg främmande nycklar
        Dim AccountCollection As New clsAccounts
        accCollection = AccountCollection
        accCollection.GetByAccountingID(UpgradeSupport.pubCID)

        'Spaltnamn för Resultatverifikation
        strSql = "SELECT OverforingsID, RID, OverDato, Datum, " ' RID ingår ej i avstämning
        strSql = strSql & " Sum(KontInbet) AS KontInbet, Sum(KortInbet) AS KortInbet, Sum(CashKortInbet) AS CashKortInbet, Sum(CentrInbet) AS CentrInbet, "
        strSql = strSql & " Sum(PostGiroInbet) AS PostGiroInbet, Sum(BankGiroInbet) AS BankGiroInbet, Sum(Arvode) AS Arvode, Sum(Forsaljning) AS Forsaljning, "
        strSql = strSql & " Sum(FinAvg) AS FinAvg, Sum(Ranta) AS Ranta, Sum(Fakturerat) AS Fakturerat, Sum(FK_Andel) AS FK_Andel, Sum(BetalningFK) AS BetalningFK, "
        strSql = strSql & " Sum(Utestaende) AS Utestaende, Sum(Moms1) AS Moms1, Sum(Moms2) AS Moms2, Sum(Avskrivningar) AS Avskrivningar, Sum(AvskrivningarFK) AS AvskrivningarFK "
        ' One row per transfer, RID, OverDato and Datum, with the amount columns summed.
        ' overforingsID is an Integer, so only digits enter the SQL text.
        strSql = strSql & " FROM SExport WHERE overforingsid = " & overforingsID & " GROUP BY OverforingsID, RID, OverDato, Datum ORDER BY OverDato, OverforingsID, RID"

        'otroligt korkat att använda SExport för resultatverifikationen men har ingen aning vad som påverkas 
        'om jag ändrar det i databasen.
        strFoljeObj = New ADODB.Recordset
        ' Forward-only and read-only, so rows are read in a single pass.
        strFoljeObj.Open(strSql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' A transfer with no rows returns 0 without building content or calling the export.
        If strFoljeObj.EOF = True Then
            strFoljeObj.Close()
            strFoljeObj = Nothing
            AccountCollection = Nothing
            Return 0
        Else
            ' The date comes from OverDato and the time from the transfer ID: hour = ID mod 24,
            ' minute = ID mod 60. For example, ID 1234 gives 10:34:00. The dtmDate argument is
            ' always replaced here.
            Dim overFrommid As Integer = overforingsID Mod 24
            Dim overFromRid As Integer = overforingsID Mod 60
            dtmDate = New Date(Year(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Month(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Day(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), overFrommid, overFromRid, 0)
        End If

        'Skriver aktuell post inkl. block och avslutande rad
        Err.Clear()
        ' Errors while resolving the file path are ignored. On failure endPath stays empty and no
        ' lines are built.
        On Error Resume Next

        Dim endPath As String = ""
        Dim filename As String = "Opus2Devis_" & lngKundnummer & "_" & dtmDate.ToString("yyMMdd") & ".txt"
        endPath = GetPathToDevisFile(filename)
        ' ************************************************
        '                   LADA FÖRBEREDELSE
        ' ************************************************
        On Error GoTo ErrorHandler

        If endPath <> "" Then
            ' Header: "1043009801OPU" followed by the date and time as YYMMDD and HHMMSS. It is
            ' the only line with no line break before it.
            strText = "1043" & "009801OPU" & VB6.Format(dtmDate, "YYMMDD") & VB6.Format(dtmDate, "HHMMSS")
            ' Each line is converted to the OEM code page in place before it is appended, so the
            ' Swedish letters in descriptions are written in that encoding.
            WINApi.CharToOemBuff(strText, strText, Len(strText))
            strInnehall = strText
            ' Starts dtmDate at the first row's Datum so the block comparison begins from that
            ' row.
            dtmDate = CType(strFoljeObj.Fields.Item("Datum").Value, Date)

            ' Runs one extra pass after the last row. blnNewDate is set once the recordset reaches
            ' EOF, so the final date's block is flushed even though no row remains.
            Do While Not strFoljeObj.EOF Or blnNewDate = True
                If Not strFoljeObj.EOF Or blnNewDate = True Then
                    If Not strFoljeObj.EOF Then
                        ' A block covers a run of adjacent rows with the same Datum. intVersion is
                        ' zero only on the first pass, which keeps the first row from closing an
                        ' empty block. Rows arrive ordered by OverDato and RID, not by Datum, so
                        ' grouping follows that order.
                        If dtmDate <> strFoljeObj.Fields.Item("Datum").Value And intVersion <> 0 Then
                            blnNewDate = True
                        End If
                    End If

                    ' Flushes the block for the previous date before the current row is added.
                    ' dtmDate still holds that earlier date here and moves on only after the
                    ' flush. Swapping the order would put the current row's amounts, and its date,
                    ' into the previous block.
                    If blnNewDate = True Then
                        'Summeringen från blocket som inte skrivits ut... och annat.
                        'Ställer ett sista 0 efter kommatecknet.
                        dblCENTRINBET = VB6.Format(dblCENTRINBET, "####0.00")
                        dblFK_ANDEL = VB6.Format(dblFK_ANDEL, "####0.00") 'Varav Vårdavgift
                        dblUTESTAENDE = VB6.Format(dblUTESTAENDE, "####0.00") 'Fordringar patienter
                        dblBETALNINGFK = VB6.Format(dblBETALNINGFK, "####0.00")
                        dblARVODE = VB6.Format(dblARVODE, "####0.00") 'Patientavgifter
                        dblMOMS1 = VB6.Format(dblMOMS1, "####0.00") 'Utskriven mervärdesskatt 12%
                        dblMOMS2 = VB6.Format(dblMOMS2, "####0.00") 'Utskriven mervärdesskatt 25%
                        dblFINAVG = VB6.Format(dblFINAVG, "####0.00")
                        dblRANTA = VB6.Format(dblRANTA, "####0.00")
                        dblFORSALJNING = VB6.Format(dblFORSALJNING, "####0.00")
                        dblAVSKRIVNINGAR = VB6.Format(dblAVSKRIVNINGAR, "####0.00")
                        dblKONTOINBET = VB6.Format(dblKONTOINBET, "####0.00") 'Kassa
                        dblKORTINBET = VB6.Format(dblKORTINBET, "####0.00") 'Kves/kort inbet
                        dblPOSTGIROINBET = VB6.Format(dblPOSTGIROINBET, "####0.00") 'Postgirokonto inbet
                        ' Fixed 60-character prefix for every line of the block. It holds a
                        ' constant 26 characters, then the transfer ID as its last 6 digits with
                        ' zero padding (1234 gives "001234"). Next come a two-digit year and
                        ' month, "00", and a two-digit day. The responsibility number follows,
                        ' left-aligned in 10 characters, then 10 spaces.
                        Dim strRadStart As String = "20098010000000000780780780" & Strings.Right(New String("0", 6) & lngKundnummer, 6) & Strings.Right("00" & Year(dtmDate), 2) & Strings.Right("00" & Month(dtmDate), 2) & "00" & Strings.Right("00" & Day(dtmDate), 2) & Strings.Left(lngAnvandarnummer & Space(10), 10) & Space(10)

                        ' Every date block writes all 14 account lines, zero amounts included, and
                        ' each is counted in sumStartAmount and added to sSumma. Layout:
                        ' strRadStart, the ExternNo cut or zero-padded to 6 characters, 34 spaces,
                        ' "47180", 35 spaces, the amount text, 26 zeros, 12 spaces, then the
                        ' description.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Vardpaverkan).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblARVODE) & New String("0", 26) & Space(12) & "Patient avgifter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblARVODE

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Avdraget_Foreskrivet).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFK_ANDEL) & New String("0", 26) & Space(12) & "Vårdavg.staten"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFK_ANDEL

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Forsaljning_SjukvProdukter).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFORSALJNING) & New String("0", 26) & Space(12) & "Försäljning sjukvårdsprodukter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFORSALJNING

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Over_Moms_12).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblMOMS1) & New String("0", 26) & Space(12) & "Moms 12%"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblMOMS1

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Over_Moms_25).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblMOMS2) & New String("0", 26) & Space(12) & "Moms 25%"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblMOMS2

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Occupational_Belastningskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblRANTA) & New String("0", 26) & Space(12) & "Räntor"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblRANTA

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Cash_Rabatt_Bank).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblAVSKRIVNINGAR) & New String("0", 26) & Space(12) & "Avskrivningar Kundförluster"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblAVSKRIVNINGAR

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Patient_Fakturering).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFINAVG) & New String("0", 26) & Space(12) & "Faktura avgifter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFINAVG

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Landstingets_Centrala_Intaktskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblCENTRINBET) & New String("0", 26) & Space(12) & "Klinikens centrala intäktskonto"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblCENTRINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Opus_Postgiro).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblPOSTGIROINBET) & New String("0", 26) & Space(12) & "Opus postgiro"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblPOSTGIROINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Eurocard_visa).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblKORTINBET) & New String("0", 26) & Space(12) & "Betalkort"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblKORTINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Kassa_Klinikens_Centrala_Intaktskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblKONTOINBET) & New String("0", 26) & Space(12) & "Kassa Klinikens centrala intäktskont"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblKONTOINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Patient_Inbetalningar).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblUTESTAENDE) & New String("0", 26) & Space(12) & "Fordringar patienter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblUTESTAENDE

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Avsakningar_purreavgifter).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblBETALNINGFK) & New String("0", 26) & Space(12) & "Fordringar staten"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblBETALNINGFK

                        ' Block totals restart at zero for the next date, while sSumma and
                        ' sumStartAmount keep running across the file.
                        dblCENTRINBET = 0
                        dblFK_ANDEL = 0
                        dblUTESTAENDE = 0
                        dblARVODE = 0
                        dblMOMS1 = 0
                        dblMOMS2 = 0
                        dblFINAVG = 0
                        dblRANTA = 0
                        dblFORSALJNING = 0
                        dblAVSKRIVNINGAR = 0
                        dblKONTOINBET = 0
                        dblKORTINBET = 0
                        dblPOSTGIROINBET = 0
                        dblBETALNINGFK = 0

                    End If
                    blnNewDate = False
                    If Not strFoljeObj.EOF Then
                        dtmDate = CType(strFoljeObj.Fields.Item("Datum").Value, Date)
                        ' Fee, sales, VAT, interest and invoice-fee fields are negated, while
                        ' payment and receivable fields are added unchanged, so a balanced block
                        ' sums to zero. FK_Andel is added here and subtracted on the state fee
                        ' line, netting to zero between the two.
                        dblARVODE = dblARVODE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Arvode").Value) * -1 'Avgift
                        dblARVODE = dblARVODE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) 'Avgift
                        dblFK_ANDEL = dblFK_ANDEL + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) * -1 'Vårdaavgift
                        ' AvskrivningarFK is subtracted from the write-off amount and added here,
                        ' so it moves from one line to the other.
                        dblFK_ANDEL = dblFK_ANDEL + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'Vårdaavgift
                        dblFORSALJNING = dblFORSALJNING + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Forsaljning").Value) * -1 'Försäljn
                        dblMOMS1 = dblMOMS1 + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Moms1").Value) * -1 'Moms1
                        dblMOMS2 = dblMOMS2 + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Moms2").Value) * -1 'Moms2
                        dblRANTA = dblRANTA + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Ranta").Value) * -1 'Ränta Kund
                        dblAVSKRIVNINGAR = dblAVSKRIVNINGAR + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Avskrivningar").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'Kundförluster
                        dblFINAVG = dblFINAVG + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FinAvg").Value) * -1 'Finansiell avg
                        dblCENTRINBET = dblCENTRINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("CentrInbet").Value)  'Centralen inbet
                        ' Postgiro and bankgiro payments are booked together on the postgiro line.
                        dblPOSTGIROINBET = dblPOSTGIROINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("PostGiroInbet").Value) + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("BankGiroInbet").Value) 'PostGiroinbet
                        dblKORTINBET = dblKORTINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("KortInbet").Value) 'Kväv/kortInbet
                        dblKONTOINBET = dblKONTOINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("KontInbet").Value) 'Kassa DBkonto
                        dblUTESTAENDE = dblUTESTAENDE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Utestaende").Value) 'Fordr. pat
                        ' State receivable is FK_Andel - BetalningFK - AvskrivningarFK, for
                        ' example 500 - 300 - 50 = 150.
                        dblBETALNINGFK = dblBETALNINGFK + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("BetalningFK").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'FinsLån
                        strFoljeObj.MoveNext()
                        If strFoljeObj.EOF Then blnNewDate = True
                    End If
                    'block
                    intVersion += 1

                End If
            Loop
            ' ************************************************
            '                   LADA AVSLUTNING
            ' ************************************************

            'Avstämningsraden i Verifikationsfilen
            If sSumma >= 1 Or sSumma <= -1 Then
                ' Reached when the summed lines are 1 or more away from zero; nothing is exported
                ' and 0 is returned. A residual under 1, such as 0.40, passes.
                CreateDevis = 0
                strFoljeObj.Close()
                strFoljeObj = Nothing
                AccountCollection = Nothing
                UserMessage.ShowError(Me, "Slutsummeringen på filen blir inte 0.")
                Return CreateDevis
            Else
                ' The trailer always carries a zero sum, even when a residual under 1 remained.
                sSumma = 0
                ' Trailer: "50", the number of account lines right-aligned in 10 digits, 30 zeros,
                ' the sum in 18 digits, 112 zeros and 78 spaces. Three dates give 42 lines,
                ' written as "0000000042".
                strText = "50" & Strings.Right(New String("0", 10) & sumStartAmount, 10) & New String("0", 30) & Strings.Right(New String("0", 18) & sSumma, 18) & New String("0", 112) & New String(" ", 78)
                WINApi.CharToOemBuff(strText, strText, Len(strText))
                strInnehall = strInnehall & vbCrLf & strText & vbCrLf
            End If
        End If
        strFoljeObj.Close()
        strFoljeObj = Nothing
        AccountCollection = Nothing
        ' The whole file content is handed over as one string, and a true result maps to 1.
        sObject = BusinessLogic.Facade.Economy.Brilato.PerformExport(overforingsID, strInnehall)
        If sObject Then
            CreateDevis = 1
        Else
            CreateDevis = 0
        End If
        ' Keeps the success path from falling into the error handler.
        Exit Function

ErrorHandler:
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Error number 32755 is passed over without a message. Any trapped error leaves the return
        ' value at 0.
        If Err.Number <> 32755 Then ErrMod.VisErr("frmOmsetn, CreateDevis")
    End Function
    ' From frmOmsetn.15.vb: btnAgresso_Click waits: Type EconomyController is not defined.
    Private Sub btnAgresso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgresso.Click

        Dim economyController As New EconomyController()
        Dim settingController As New SettingController()
        Dim lastAgressoExportId As Integer

        ' This flag and showingResultOfAgressoExport are reset only at the end of this method.
        performingAgressoExport = True
        _numberOfExportedAgressoFiles = 0

        Cursor.Current = Cursors.WaitCursor

        Dim folderPathAgresso As String = settingController.GetSetting(SettingKey.GlobalExportPath, Global.Opus.Common.Enums.SettingOwnerType.Global).ToString()
        If (folderPathAgresso = "") Then
            If (IsAutomaticAgressoExport) Then
                AgressoLoggerInfo(ProjectResources.AgressoExportLogTextPrefix & " " & ProjectResources.frmOmsent_Info_NoExportFolder)
            Else
                MessageBox.Show(ProjectResources.frmOmsent_Info_NoExportFolder)
            End If
            Exit Sub
        End If

        Dim message As String = ProjectResources.frmOmsetn_Question_SaveFolder & " " & folderPathAgresso & System.Environment.NewLine
        message += ProjectResources.frmOmsetn_Question_SaveFolder_Confirm
        Dim MsgRetVal As DialogResult
        ' The confirmation is asked only interactively. An automatic run proceeds as if Yes was
        ' answered.
        If (IsAutomaticAgressoExport = False) Then
            MsgRetVal = MessageBox.Show(message, "", MessageBoxButtons.YesNo)
        End If

        If IsAutomaticAgressoExport OrElse MsgRetVal = Windows.Forms.DialogResult.Yes Then

            ' The export uses its own connection built from AdoCon's connection string, so its
            ' transaction and command timeout are kept apart from AdoCon.
            AdoConExp = New ADODB.Connection
            AdoConExp.ConnectionString = AdoCon.ConnectionString
            AdoConExp.CommandTimeout = _adoCommandTimeout

            AdoConExp.Open()

            Try

                lastAgressoExportId = HentSisteOvfID()

                ' A zero result ends with the "no rows" message and writes no files.
                If FinnOvfDatoer(Nothing, Nothing, lastAgressoExportId) <> 0 Then

                    ' The query takes only rows after the last exported ID that carry a fee, a
                    ' technician amount or code 22000.
                    Dim rowsFromJournalTable As DataSet = DatabaseFactory.ExecuteDataSet("SELECT * FROM Journal WHERE ID > " & lastAgressoExportId & " AND RID = " & pubCID & " AND (Hon <> 0 OR KODE = 22000 OR TechnicanAmount <> 0) Order by RefDato ASC, Dato", Nothing, Nothing, Nothing, 30, CommandType.Text)

                    If rowsFromJournalTable.Tables(0).Rows.Count > 0 Then

                        ' The lowest and highest IDs bound the range handed to every per-day
                        ' export and to HentData.
                        Dim idOfFirstJournalRowToExport As Integer = rowsFromJournalTable.Tables(0).AsEnumerable().Select(Function(n) CInt(n.Item("ID"))).Min()
                        Dim idOfLastJournalRowToExport As Integer = rowsFromJournalTable.Tables(0).AsEnumerable().Select(Function(n) CInt(n.Item("ID"))).Max()

                        ' Find the different RefDato
                        Dim datesToExport As List(Of String) = New List(Of String)()

                        Dim refDatoFixed As DateTime
                        Dim refDatoFixedString As String
                        Dim dateString As String

                        For Each journalRow As DataRow In rowsFromJournalTable.Tables(0).Rows
                            ' A row is grouped under RefDato when present and under Dato
                            ' otherwise, matching the date filter in CreateSIEProvider.
                            If Not IsDBNull(journalRow("Refdato")) Then
                                refDatoFixed = Date.Parse(journalRow("Refdato"))
                                refDatoFixedString = refDatoFixed.ToString("yyyy-MM-dd")
                                If Not datesToExport.Contains(refDatoFixedString) Then
                                    datesToExport.Add(refDatoFixedString)
                                End If
                            Else
                                refDatoFixed = Date.Parse(journalRow("Dato"))
                                dateString = refDatoFixed.ToString("yyyy-MM-dd")
                                If Not datesToExport.Contains(dateString) Then
                                    datesToExport.Add(dateString)
                                End If
                            End If
                        Next

                        ' The ISO "yyyy-MM-dd" strings sort in date order, so days are exported
                        ' oldest first and datesToExport(0) is the earliest.
                        datesToExport.Sort()

                        For Each refDato As String In datesToExport

                            ' Each day is exported on its own with start, end and transaction date
                            ' all set to that day.
                            PerformAgressoExport(lastAgressoExportId, idOfFirstJournalRowToExport, idOfLastJournalRowToExport, CDate(refDato), CDate(refDato), CDate(refDato))

                        Next

                        showingResultOfAgressoExport = True
                        chkVisDag.CheckState = CheckState.Checked

                        Dim typeAgr As Boolean = 0
                        Dim Converted As Boolean = 0
                        Dim dryRunOrPrint As Boolean = 0

                        Dim firstIdToExport As Integer = idOfFirstJournalRowToExport
                        Dim lastIdToExport As Integer = idOfLastJournalRowToExport
                        Dim infoColumnId As Integer = 0
                        ' These String-to-Date conversions rely on the ISO format written above.
                        Dim firstDateInSelection As Date = datesToExport(0)
                        Dim lastDateInSelection As Date = datesToExport(datesToExport.Count - 1)
                        Dim startOfWeekList As List(Of Integer) = Nothing


                        ' After all days are exported, the result is shown in the day view, since
                        ' chkVisDag has just been checked.
                        HentData(typeAgr, Converted, dryRunOrPrint, firstIdToExport, lastIdToExport, infoColumnId, firstDateInSelection, lastDateInSelection, startOfWeekList, 0, False, False)


                        idOfLastJournalRowToExport = lastIdToExport
                        idOfFirstJournalRowToExport = firstIdToExport


                        ' Progress is saved only after every day has been exported. An exception
                        ' before this point leaves the stored ID unchanged.
                        settingController.SaveSetting(SettingKey.IdOfLastExportedJournalRow, Global.Opus.Common.Enums.SettingOwnerType.Company, SisteID)

                        If (_numberOfExportedAgressoFiles > 0) Then
                            If (IsAutomaticAgressoExport) Then
                                AgressoLoggerInfo(ProjectResources.AgressoExportLogTextPrefix & " " & String.Format(ProjectResources.frmOmsent_Info_ExportedToFolder, _numberOfExportedAgressoFiles, folderPathAgresso))
                            Else
                                MessageBox.Show(String.Format(ProjectResources.frmOmsent_Info_ExportedToFolder, _numberOfExportedAgressoFiles, folderPathAgresso))
                            End If
                        Else
                            If (IsAutomaticAgressoExport) Then
                                AgressoLoggerInfo(ProjectResources.AgressoExportLogNoRowsToExport)
                            Else
                                UserMessage.ShowWarning(Me, "Det finns inga rader att överföra")
                            End If
                        End If

                    Else

                        If (IsAutomaticAgressoExport) Then
                            AgressoLoggerInfo(ProjectResources.AgressoExportLogNoRowsToExport)
                        Else
                            UserMessage.ShowWarning(Me, "Det finns inga rader att överföra")
                        End If

                    End If

                Else

                    If (IsAutomaticAgressoExport) Then
                        AgressoLoggerInfo(ProjectResources.AgressoExportLogNoRowsToExport)
                    Else
                        UserMessage.ShowWarning(Me, "Det finns inga rader att överföra")
                    End If

                End If

            Catch ex As Exception
                If IsAutomaticAgressoExport Then
                    AgressoLoggerError(ProjectResources.AgressoExportLogTextPrefix & " " & ex.Message, ex)
                Else
                    MessageBox.Show(ex.Message)
                End If
                ' The rollback is attempted only when a transaction was marked as started.
                If bTransactionStarted Then
                    AdoConExp.RollbackTrans()
                End If
            End Try

        Else
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        showingResultOfAgressoExport = False
        performingAgressoExport = False

    End Sub
    ' From frmOmsetn.15.vb: PrintLineToSIE waits: makeMapping is not declared. It may be inaccessible due to its protection level.
    Private Sub PrintLineToSIE(ByRef fileWriterSE As IO.StreamWriter, _
                               ByVal objAccounts As clsAccounts, _
                               ByVal economyInternalAccountNo As EconomiAccountInternNo, _
                               ByVal dblAmount As Double, _
                               ByVal strEmployeeNo As String, _
                               ByVal intEmployeeType As Integer, _
                               ByVal strEmployeeType As String, _
                               ByVal strCostCenter As String)

        ' strCostCenter must not be Nothing, because Trim is called on it. A non-blank cost center
        ' gets a trailing space to separate it from the "4" dimension inside the braces.
        If (String.IsNullOrEmpty(strCostCenter.Trim)) Then
        Else
            strCostCenter = strCostCenter & " "
        End If
        If (makeMapping) Then

            ' The amount has no group separators, and any comma decimal separator from the current
            ' culture is replaced by a dot. For example, -1234.5 is written as -1234.50.
            fileWriterSE.WriteLine("    #TRANS " & objAccounts.Item(economyInternalAccountNo).ExternNo & " " & "{" & strCostCenter & """4"" """ & strEmployeeNo & """ ""22"" """ & intEmployeeType & """} " & Replace(Format(dblAmount, "###0.00"), ",", "."))

        Else

            fileWriterSE.WriteLine("    #TRANS " & objAccounts.Item(economyInternalAccountNo).ExternNo & " " & "{" & strCostCenter & """4"" """ & strEmployeeNo & """ ""22"" """ & intEmployeeType & """} " & Replace(Format(dblAmount, "###0.00"), ",", "."))

        End If
    End Sub
    ' From frmOmsetn.15.vb: CreateSIEProvider waits: NotDBNullString is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Writes one SIE #TRANS line per BID for a single day and a single account type. Rows are read
    ''' ordered by BID, and each run of equal BIDs is summed. A run is written only when its total
    ''' is non-zero.
    ''' </summary>
    Private Sub CreateSIEProvider(ByRef fileWriterSE As IO.StreamWriter, ByVal lngTransferID As Long, ByVal typeOfInternNo As EconomiAccountInternNo, ByVal objAccounts As clsAccounts, ByVal dtmTrans As DateTime, ByVal strCostcenter As String, ByVal startDateFinancialYear As DateTime, ByVal endDateFinancialYear As DateTime, ByVal lngSIEExportID As Long)
        Dim rsJournal As ADODB.Recordset
        Dim sqlStatement As String

        Dim lngBID As Long
        Dim dblAmount As Double
        Dim lngJournalRecordNo As Long

        Dim strEmployeeNo As String
        Dim intEmployeeType As Main.EmployeeType

        ' LEFT JOINs keep journal rows that have no CustomerActor or Employee match. Their missing
        ' columns become 0 or an empty string through the NotDBNull and IkkeNullTall helpers
        ' below.
        sqlStatement = "SELECT CustomerNo, Kode, OrgKode, CodeX, Hon, FaktHon, TechnicanAmount, MvaSats, Bid, EmployeeNo, OptionalEmployeeNo, EmployeeType " & _
                        "FROM Journal " & _
                            "LEFT JOIN CustomerActor ON Journal.PID = CustomerActor.ActorID " & _
                            "LEFT JOIN Employee ON Employee.EmployeeLicenseID = Journal.BID "

        ' A positive lngTransferID selects the rows of an earlier transfer. Otherwise a positive
        ' lngSIEExportID selects one export. With neither, it selects every export of this company
        ' whose items have no Exported_ID yet.
        If lngTransferID > 0 Then
            sqlStatement += " WHERE EcoExport_ID IN (SELECT DISTINCT EcoExport_ID FROM EcoExportItem WHERE Exported_ID = " & lngTransferID & ")  "
        ElseIf lngSIEExportID > 0 Then
            sqlStatement += "  WHERE EcoExport_ID = " & lngSIEExportID & "   "
        Else
            sqlStatement += "  WHERE EcoExport_ID IN (SELECT DISTINCT EcoExport_ID FROM EcoExportItem LEFT JOIN EcoExport On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID WHERE Company_ID = " & pubCID & " AND Exported_ID IS NULL)   "
        End If

        ' A row belongs to dtmTrans by RefDato when RefDato is set and by Dato otherwise, between
        ' 00:00:00 and 23:59:59 of that day.
        sqlStatement += " AND ((RefDato IS NULL AND " & _
                            "Dato >= " & DataKonv.sqlDato(dtmTrans, , "00:00:00") & " AND " & _
                            "Dato <= " & DataKonv.sqlDato(dtmTrans, , "23:59:59") & ") " & _
                            " OR (RefDato IS NOT NULL AND " & _
                            "RefDato >= " & DataKonv.sqlDato(dtmTrans, , "00:00:00") & " AND " & _
                            "RefDato <= " & DataKonv.sqlDato(dtmTrans, , "23:59:59") & ")) " & _
                            "ORDER BY BID"

        rsJournal = New ADODB.Recordset
        rsJournal.Open(sqlStatement, AdoConExp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


        ' With no rows nothing is written, so an empty day produces no #TRANS lines.
        If Not rsJournal.EOF Then
            Do Until rsJournal.EOF = True
                ' lngBID starts at 0, so the first row never flushes a group.
                If (lngBID <> 0) Then
                    If (lngBID <> rsJournal.Fields("BID").Value) Then
                        ' This flush runs before the employee fields are overwritten below. The
                        ' line therefore carries the employee number and type of the group that
                        ' just ended.
                        If dblAmount <> 0 Then

                            Select Case typeOfInternNo

                                Case EconomiAccountInternNo.SFUInvoicedInsurance, _
                                     EconomiAccountInternNo.SFUNotInvoicedInsurance, _
                                     EconomiAccountInternNo.VatForPatientTreatment, _
                                     EconomiAccountInternNo.VatForInsuranceTreatment, _
                                     EconomiAccountInternNo.FeeAmount, _
                                     EconomiAccountInternNo.MaterialSalesAmount, _
                                     EconomiAccountInternNo.TechnicanAmount, _
                                     EconomiAccountInternNo.MaterialSalesAmount12, _
                                     EconomiAccountInternNo.MaterialSalesAmount25

                                    ' The summed amount is written with its sign flipped. For
                                    ' example, fees of 700 and 300 for one BID give a line of
                                    ' -1000.00.
                                    dblAmount = dblAmount * -1
                                    PrintLineToSIE(fileWriterSE, objAccounts, typeOfInternNo, dblAmount, strEmployeeNo, intEmployeeType, GetEmployeeType(intEmployeeType), strCostcenter)

                            End Select

                        End If
                        dblAmount = 0
                    End If
                End If

                ' These values are overwritten on every row, so each group keeps the values from
                ' its last row.
                lngBID = rsJournal.Fields("BID").Value
                strEmployeeNo = NotDBNullString(rsJournal.Fields("OptionalEmployeeNo").Value)
                ' OptionalEmployeeNo takes precedence. Only the fallback EmployeeNo is left-padded
                ' to four digits, e.g. "7" becomes "0007".
                If (String.IsNullOrWhiteSpace(strEmployeeNo)) Then
                    strEmployeeNo = NotDBNullString(rsJournal.Fields("EmployeeNo").Value)
                    strEmployeeNo = strEmployeeNo.PadLeft(4, "0"c)
                End If
                strEmployeeNo = Trim(strEmployeeNo)
                intEmployeeType = CType(DataKonv.IkkeNullTall(rsJournal.Fields("EmployeeType").Value), Main.EmployeeType)

                Select Case typeOfInternNo

                    Case EconomiAccountInternNo.FeeAmount
                        dblAmount = dblAmount + GetFeeAmount(DataKonv.IkkeNullTall(rsJournal.Fields("CustomerNo").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value), DataKonv.IkkeNullTall(rsJournal.Fields("TechnicanAmount").Value))

                    Case EconomiAccountInternNo.TechnicanAmount
                        dblAmount = dblAmount + GetTechnicanAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("TechnicanAmount").Value))

                    Case EconomiAccountInternNo.MaterialSalesAmount
                        dblAmount = dblAmount + GetSalesAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("MvaSats").Value), 0)

                    Case EconomiAccountInternNo.MaterialSalesAmount12
                        dblAmount = dblAmount + GetSalesAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("MvaSats").Value), 12)

                    Case EconomiAccountInternNo.MaterialSalesAmount25
                        dblAmount = dblAmount + GetSalesAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("MvaSats").Value), 25)

                    Case EconomiAccountInternNo.VatForPatientTreatment
                        dblAmount = dblAmount + GetVatAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), 7500)


                    Case EconomiAccountInternNo.VatForInsuranceTreatment
                        dblAmount = dblAmount + GetVatAmount(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), 7501)

                    Case EconomiAccountInternNo.SFUInvoicedInsurance
                        dblAmount = dblAmount + GetSFUAmount(DataKonv.IkkeNullTall(rsJournal.Fields("CustomerNo").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("FaktHon").Value))

                    Case EconomiAccountInternNo.SFUNotInvoicedInsurance
                        dblAmount = dblAmount + GetSFUNotInvoicedAmount(DataKonv.IkkeNullTall(rsJournal.Fields("CustomerNo").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value), DataKonv.IkkeNullTall(rsJournal.Fields("Hon").Value), DataKonv.IkkeNullTall(rsJournal.Fields("FaktHon").Value))

                End Select

                ' The last group has no following BID to trigger a flush, so it is flushed here
                ' once MoveNext reaches EOF.
                rsJournal.MoveNext()

                If (rsJournal.EOF = True) Then

                    If dblAmount <> 0 Then

                        Select Case typeOfInternNo

                            Case EconomiAccountInternNo.SFUInvoicedInsurance, _
                                 EconomiAccountInternNo.SFUNotInvoicedInsurance, _
                                 EconomiAccountInternNo.VatForPatientTreatment, _
                                 EconomiAccountInternNo.VatForInsuranceTreatment, _
                                 EconomiAccountInternNo.FeeAmount, _
                                 EconomiAccountInternNo.MaterialSalesAmount, _
                                 EconomiAccountInternNo.TechnicanAmount, _
                                 EconomiAccountInternNo.MaterialSalesAmount12, _
                                 EconomiAccountInternNo.MaterialSalesAmount25

                                dblAmount = dblAmount * -1
                                PrintLineToSIE(fileWriterSE, objAccounts, typeOfInternNo, dblAmount, strEmployeeNo, intEmployeeType, GetEmployeeType(intEmployeeType), strCostcenter)

                        End Select

                    End If
                    dblAmount = 0
                End If

            Loop
        End If

        rsJournal.Close()
        rsJournal = Nothing

    End Sub
    ' From frmOmsetn.16.vb: PerformAgressoExport waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Sub PerformAgressoExport(ByVal idOfLastExportedJournalRow As Integer, ByVal idOfFirstJournalRowToExport As Integer, ByVal idOfLastJournalRowToExport As Integer, ByVal startDate As DateTime, ByVal endDate As DateTime, ByVal refDate As DateTime)
        chkVisDag.CheckState = CheckState.Checked
        chkVisNavn.CheckState = CheckState.Unchecked

        Dim exportDate As DateTime = refDate.Date
        Dim exportCenterNumber As Integer
        Dim centerNumber As String
        Dim query As String
        Dim rsNumberOfRows As Recordset

        ' When refDate is not today, startDate becomes refDate, so HentData and the Dato filter
        ' start at the reference date.
        If Not exportDate = DateTime.Now.Date Then
            startDate = refDate
        End If

        SisteID = HentData(False, True, False, idOfFirstJournalRowToExport, exportCenterNumber, idOfLastJournalRowToExport, startDate, endDate, Nothing, 0L, False, False)

        ' The IF EXISTS guard is added only for KI with SIE economy type and SieV4. Then journal
        ' rows are tagged only when EcoExportItem rows already exist for this export. In every
        ' other case the BEGIN...END block always runs.
        If OpusGlobal.Instance().IsKI() AndAlso IsEconomyTypeSie() AndAlso _
            OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.SieV4 Then
            query = "IF EXISTS (SELECT NULL FROM EcoExportItem WHERE EcoExport_ID = " & lngEcoExportID & ")" + Environment.NewLine
        End If
        query += "BEGIN" + Environment.NewLine
        query += "UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                 " AND ID >= " & idOfLastExportedJournalRow & " And ID <= " & idOfLastJournalRowToExport
        query &= " AND (Hon <> 0 OR KODE = 22000 OR TechnicanAmount <> 0) "
        ' Codes 2000, 2100, 2200 and 2300 are selected by Refdato from refDate. All other codes
        ' are selected by Dato from startDate.
        query &= " AND ((Journal.Dato between " & sqlDato(startDate, False, "00:00:00") & "  And " & sqlDato(endDate, False, "23:59:59") & " AND Not Journal.KODE in (2000,2100,2200,2300)) "
        query &= " OR (Journal.Refdato between " & sqlDato(refDate, False, "00:00:00") & " And " & sqlDato(endDate, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))" + Environment.NewLine
        query += "END"
        AdoConExp.Execute(query)

        query = "SELECT COUNT(*) AS NumberOfRows FROM Journal WHERE EcoExport_ID = " & lngEcoExportID
        rsNumberOfRows = New Recordset
        rsNumberOfRows.ActiveConnection = AdoConExp
        rsNumberOfRows.Open(query)

        ' CommitTrans and RollbackTrans need a transaction already open on AdoConExp. The tagging
        ' is kept only when at least one journal row now carries this export ID.
        If Not rsNumberOfRows.EOF Then
            If (DataKonv.IkkeNullInteger(rsNumberOfRows.Fields("NumberOfRows").Value) > 0) Then
                AdoConExp.CommitTrans()

                ' A center number is passed only on the SieV4 path and only when HentData gave a
                ' nonzero center. Otherwise Nothing is passed.
                If Not (exportCenterNumber = 0) AndAlso OpusGlobal.Instance().IsKI() AndAlso IsEconomyTypeSie() AndAlso _
                   OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.SieV4 Then
                    centerNumber = exportCenterNumber.ToString
                Else
                    centerNumber = Nothing
                End If
                Dim status As Boolean = economyController.FillExportEconomyAccounts(lngEcoExportID, refDate, False, centerNumber)

                If status = True Then
                    ' The counter is raised only when filling export accounts succeeded.
                    _numberOfExportedAgressoFiles += 1
                End If
            Else
                AdoConExp.RollbackTrans()
            End If
        Else
            AdoConExp.RollbackTrans()
        End If
    End Sub
    ' From frmOmsetn.17.vb: IsInvoiceWithinPeriod waits: DatabaseFactory is not declared. It may be inaccessible due to its protection level.
    Private Function IsInvoiceWithinPeriod(ByVal journalID As Integer, ByVal FraDato As Date, ByVal TilDato As Date) As Boolean
        Dim RS As DataSet
        Dim paramList As List(Of SqlClient.SqlParameter)

        'Faktura kan vara betald flera ggr och fordelas pa olika perioder.
        'Oc den sista betalningsgangen kan ligga inom periodsgraenserna, trots att BetID pa denna betalning ar for gammal som inkluderas i peridosummeringen.
        paramList = New List(Of SqlClient.SqlParameter)
        paramList.Add(New SqlClient.SqlParameter("@ID", journalID))
        RS = DatabaseFactory.ExecuteDataSet("SELECT FaktID, BetID FROM Journal WHERE ID = @ID ", Nothing, paramList, Nothing, 30, CommandType.Text)

        ' Rows(0) assumes the journal row exists; an unknown journalID throws here instead of
        ' returning False.
        Dim FaktID As Integer = IkkeNullTall(RS.Tables(0).Rows(0)("FaktID"))
        Dim BetID As Integer = IkkeNullTall(RS.Tables(0).Rows(0)("BetID"))

        Dim invoiceDate As Date
        ' FaktID is checked before BetID, so when both are set the date comes from Betaling and
        ' BetID is ignored.
        If FaktID > 0 Then
            paramList = New List(Of SqlClient.SqlParameter)
            paramList.Add(New SqlClient.SqlParameter("@FaktID", FaktID))
            RS = DatabaseFactory.ExecuteDataSet("SELECT Dato FROM Betaling WHERE ID = @FaktID ", Nothing, paramList, Nothing, 30, CommandType.Text)

            If RS.Tables(0).Rows.Count > 0 Then
                invoiceDate = IkkeNullDato(RS.Tables(0).Rows(0)("Dato"))
            Else
                ' A missing Betaling row counts as outside the period.
                Return False
            End If
        ElseIf BetID > 0 Then
            paramList = New List(Of SqlClient.SqlParameter)
            paramList.Add(New SqlClient.SqlParameter("@BetID", BetID))
            RS = DatabaseFactory.ExecuteDataSet("SELECT Dato FROM Journal WHERE ID = @BetID ", Nothing, paramList, Nothing, 30, CommandType.Text)

            If RS.Tables(0).Rows.Count > 0 Then
                invoiceDate = IkkeNullDato(RS.Tables(0).Rows(0)("Dato"))
            Else
                Return False
            End If
        Else
            Return False
        End If

        ' Only the date parts are compared and both ends count, so an invoice dated 31.03 at 23:59
        ' is inside a period ending 31.03.
        Return invoiceDate.Date >= FraDato.Date AndAlso invoiceDate.Date <= TilDato.Date

    End Function
    ' From frmOmsetn.17.vb: GetAccountListForEconomy waits: Plass is not a member of EconomiAccountInternNo.
    ''' <summary>
    ''' Branch order decides the list: the Agresso export flag wins over every economy type, and the
    ''' first matching condition returns. If nothing matches, only the three accounts at the end are
    ''' used.
    ''' </summary>
    Private Function GetAccountListForEconomy() As List(Of EconomiAccountInternNo)
        If performingAgressoExport Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.AgressoForsikring, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.AgressoOtherProvider, EconomiAccountInternNo.AgressoAccountCredits, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Bank_Svenska, EconomiAccountInternNo.AgressoConsultingRoom}
        ElseIf IsBellaren() Then
            ' The OpusLang = 0 list has NyGorr; the other list has
            ' PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola in its place.
            If OpusLang = 0 Then
                Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.NyGorr, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Legekreditt, EconomiAccountInternNo.Tapte_Konstatert, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Bank_Svenska}
            Else
                Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Legekreditt, EconomiAccountInternNo.Tapte_Konstatert, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Bank_Svenska}
            End If
        ElseIf IsEconomyTypePresident() Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.PresidentOmsetning_Diagnostikk_forsikring, EconomiAccountInternNo.PresidentTannbehandling5, EconomiAccountInternNo.PresidentTapte_Kontant2, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell}
        ElseIf IsEconomyTypeSie() And objNet.Utg1 = 6 Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Ando}
        ElseIf IsEconomyTypeSie() And Not OPUS.Global.OpusGlobal.Instance().App.MinorType = MinorApplicationType.Ingen Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.PresidentOmsetning_Diagnostikk_forsikring, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Ando}
        ElseIf ProgRegn10() OrElse ProgRegn11() Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.NyGorr, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.Bank_Svenska}
        End If
        Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola}
    End Function
    ' From frmOmsetn.4.vb: RemoveUnfinishedExport waits: DA is not declared. It may be inaccessible due to its protection level.
	Private Sub RemoveUnfinishedExport(ByVal ecoExportRows As List(Of Integer))
		For Each ecoExportRow As Integer In ecoExportRows
			If IsUnmarkedExport(ecoExportRow) Then
				' Items are deleted before their header so no item is left pointing at a removed
				' EcoExport row.
				DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExportItem WHERE EcoExport_ID = " & ecoExportRow)
				DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExport WHERE EcoExportID = " & ecoExportRow)
			End If
		Next
	End Sub
    ' From frmOmsetn.4.vb: IsUnmarkedExport waits: DA is not declared. It may be inaccessible due to its protection level.
	Private Function IsUnmarkedExport(ByVal ecoExportId As Integer) As Boolean
		Dim sql As New Text.StringBuilder()
		' An export counts as marked when an external-account item has RegBy set, or when an
		' internal-account item exists while Journal rows carry this export's ID.
		sql.AppendLine("DECLARE @HasMarkedRowsInJournal INT = (SELECT CASE WHEN EXISTS (SELECT TOP 1 ID FROM Journal J WHERE J.EcoExport_ID = @EcoExportID) THEN 1 ELSE 0 END);")
		sql.AppendLine("SELECT COUNT(EE.EcoExportID) FROM EcoExportItem EEI INNER JOIN EcoExport EE ON EE.EcoExportID = EEI.EcoExport_ID")
		sql.AppendLine("WHERE EE.EcoExportID = @EcoExportID")
		sql.AppendLine("AND ((EEI.RegBy IS NOT NULL AND EEI.AccountIsExternal = 1) ")
		sql.AppendLine("  OR (EEI.AccountIsExternal = 0 AND @HasMarkedRowsInJournal > 0))")

		Dim parameters As New List(Of SqlClient.SqlParameter)
		parameters.Add(New SqlClient.SqlParameter("@EcoExportID", ecoExportId))
		Dim importedRows As Integer = DA.DatabaseFactory.ExecuteScalar(sql.ToString, Nothing, parameters)

		' True only when no such item is found, meaning the export may be deleted.
		Return importedRows = 0
	End Function
    ' From frmOmsetn.5.vb: GetDataForSIE waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Sub GetDataForSIE(ByVal dateFrom As Date?, ByVal dateTo As Date?)
        'We will get all data from first day of the financial year to the last.
        'Do not check the Financial Year From and To dates
        Dim instAccounts As New clsAccounts

        instAccounts.GetByAccountingID(pubCID)


        'get the list of dates
        Dim dataList As New List(Of Date)
        dataList.Add(instAccounts.FinancialYearFrom)
        dataList.Add(instAccounts.FinancialYearTo)

        If dateFrom.HasValue Then
            dataList.Add(dateFrom.Value)
        End If

        If dateTo.HasValue Then
            dataList.Add(dateTo.Value)
        End If

        Dim startDate = dataList.Min()
        Dim endDate = dataList.Max()
        'Prepare the date and time pickers
        cboDato_0.Value = startDate
        cboDato_1.Value = endDate


        'Account-element
        chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
        chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
        instAccounts = Nothing

        'Extract data for SIE4 File
        'We need to get the initial balance as at a date before the start date.
        Dim summarise As Boolean = False
        Dim outputKas As Boolean = False
        Dim outputReg As Boolean = False
        Dim firstId As Integer = 0
        Dim lastId As Integer = 0
        Dim company As Integer = 0
        Dim firstDate = DateTime.MinValue
        Dim lastDate = DateTime.MinValue
        Dim selectedAccounts As List(Of Integer) = Nothing

        HentData(summarise, outputKas, outputReg, firstId, lastId, company, firstDate, lastDate, selectedAccounts, 0, False, True)

    End Sub
    ' From frmOmsetn.5.vb: OpenEvlevan waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Function OpenEvlevan(ByVal bShowMessage As Boolean, ByVal bExport As Boolean) As Integer

        Dim lngLast As Integer
        Dim lngFirstID As Integer
        Dim strShowMessage As String
        Dim bOverfer As Boolean

        bKassadagbok = True

        If (GlbUseKasseDagbok OrElse ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren()) AndAlso Not IsEconomyTypeSie() Then
            '6.0.0.12
            On Error GoTo Err_Renamed
            Dim instAccounts As clsAccounts
            Dim lngCID As Integer

            If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                If UserMessage.ShowQuestion(Me, ProjectResources.frmOmsent_Question_UpdateKassaDagbok) = DialogResult.Yes Then
                    bOverfer = True
                End If
            Else
                If UserMessage.ShowQuestion(Me, LoadResString(3352)) = DialogResult.Yes Then
                    bOverfer = True
                End If
            End If

            If bOverfer Then
                Dim datFrom As Date
                Dim datTo As Date
                Dim lngRet As Integer
                chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                instAccounts = New clsAccounts
                instAccounts.GetByAccountingID(pubCID)

                If instAccounts.FinancialYearFrom = CDate("00:00:00") _
                    Or instAccounts.FinancialYearTo = CDate("00:00:00") Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                        UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & _
                                                vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                                vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                                vbCrLf & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & _
                                                vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                    Else
                        UserMessage.ShowWarning(Me, "For at du skal kunne overføre til driftsregnskap må du angi korrekt regnskapsår." & _
                                                vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                                vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                                vbCrLf & "omsetningsskjemaet til driftsregnskap, er det viktig at du angir korrekt" & _
                                                vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                    End If

                    Return 0
                End If

                datFrom = instAccounts.FinancialYearFrom
                datTo = instAccounts.FinancialYearTo
                instAccounts = Nothing
                lngRet = CheckEvlevanData(datFrom, datTo, lngFirstID, lngLast)

                If lngRet = 3 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If UserMessage.ShowQuestion(Me, "Det er allerede overført data registrert på en senere dato." & vbCrLf _
                        & "For å overføre eldre data må du angi dagens kode fra Opus support." & vbCrLf _
                        & vbCrLf & "Vil du angi dagens kode?") = DialogResult.Yes Then

                        If CDbl(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & Val(CStr(pubCID)) * 2)) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                            lngRet = 1
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            GoTo VidereMedExport
                        Else
                            Return 0
                        End If
                    Else
                        Return 0
                    End If
                End If

VidereMedExport:

                If ProgRegn11() OrElse IsBellaren() Then
                    If lngRet = 2 Then
                        lngRet = 1
                        datFrom = datFrom.AddYears(-1)
                        datTo = datTo.AddYears(-1)
                    End If
                End If

                If lngRet = 2 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    UserMessage.ShowInformation(Me, ProjectResources.frmOmsetn_RemainingDataFromPreviousFiscalYear)
                    Return 0

                ElseIf lngRet = 1 Then 'ok

                    bTransactionStarted = False
                    bShowMessage = True
                    AdoConExp = New ADODB.Connection
                    AdoConExp.ConnectionString = AdoCon.ConnectionString
                    AdoConExp.CommandTimeout = _adoCommandTimeout
                    AdoConExp.Open()

                    'Account-element
                    chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkVisNavn.Enabled = False
                    FellesOpt.Checked = True


                    lngRet = HentData(False, False, True, lngLast, lngCID, lngFirstID, datFrom, datTo, Nothing)

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    If lngRet = -1 Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        On Error Resume Next
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        Return 0
                    End If

                    Utskrift(True)

                    If UserMessage.ShowQuestion(Me, LoadResString(3355)) = DialogResult.No Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        Return 0
                    End If

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                Else 'no data
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If GlbUseKasseDagbok AndAlso _useKassadagbok Then

                        If UserMessage.ShowWarningQuestion(ProjectResources.frmOmsent_Message_NothingToTransfer) = DialogResult.Yes Then

                            StartaEkonomiModul(2, False)
                        End If
                    Else
                        strShowMessage = "Det er ingen omsetning å overføre innenfor gjeldende regnskapsår." & _
                        vbCrLf & "Det kan bero på at det ikke er registrert data siden forrige" & _
                        vbCrLf & "overførsel." & _
                        vbCrLf & vbCrLf & _
                        "Alternativt kan årsaken være at inneværende dato har passert" & _
                        vbCrLf & "utgangsdatoen for gjeldende regnskapsår. Kontroller innstillingene for" & _
                        vbCrLf & "regnskapsår under verktøyknappen i omsetningsskjemaet."
                    End If


                    Return 0

                End If

                'Overføring til kassedagbok
                If lngCID > 0 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    UserMessage.ShowInformation(Me, LoadResString(3359))
                Else
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Err.Clear()
                    On Error Resume Next
                    If bShowMessage Then
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        AdoConExp.Close()
                        AdoConExp = Nothing
                    End If

                    bTransactionStarted = False
                    UserMessage.ShowWarning(Me, LoadResString(431) & vbCrLf & LoadResString(3357))
                    Return 0
                End If


                If bTransactionStarted Then
                    AdoConExp.CommitTrans()
                    economyController.CommitExport()

                    If datFrom <> CDate("00:00:00") _
                        And datTo <> CDate("00:00:00") Then
                        AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                          " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                          " AND ID >= " & lngFirstID & " And ID <= " & lngLast & _
                                          " AND ((Journal.Dato between " & sqlDato(datFrom, False, "00:00:00") & " And " & sqlDato(datTo, False, "23:59:59") & " AND NOT Journal.KODE in (2000,2100,2200,2300)) " & _
                                          " OR (Journal.RefDato between " & sqlDato(datFrom, False, "00:00:00") & " And " & sqlDato(datTo, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))")
                    Else
                        AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                          " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                          " AND ID >= " & lngFirstID & " And ID <= " & lngLast)
                    End If

                    'Update the ID of last transfered voucher in case of Sie
                    If IsEconomyTypeSie() Then
                        SettSisteOvfID(lngLast)
                    End If
                End If

                If bShowMessage Then
                    AdoConExp.Close()
                    AdoConExp = Nothing
                End If

                bTransactionStarted = False

                StartaEkonomiModul(2, False)

            End If   'bOverfer

        ElseIf (IsEconomyTypePresident() OrElse ProgRegn11() OrElse IsBellaren() OrElse IsEconomyTypeSie()) Then
            On Error GoTo Err_Renamed
            Dim instAccounts As clsAccounts
            Dim datFrom As Date
            Dim datTo As Date
            Dim lngCID As Integer
            Dim lngRet As Integer
            Dim intLastExportID As Integer
            bOverfer = True
            chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            instAccounts = New clsAccounts
            instAccounts.GetByAccountingID(pubCID)

            If instAccounts.FinancialYearFrom = CDate("00:00:00") Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & _
                                            vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                            vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                            vbCrLf & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & _
                                            vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                Else
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til driftsregnskap må du angi korrekt regnskapsår." & _
                                            vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                            vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                            vbCrLf & "omsetningsskjemaet til driftsregnskap, er det viktig at du angir korrekt" & _
                                            vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                End If

                Return 0
            Else
                datFrom = instAccounts.FinancialYearFrom
                datTo = instAccounts.FinancialYearTo
            End If

            'Find last exported voucher
            intLastExportID = HentSisteOvfID()

            instAccounts = Nothing
            lngRet = CheckEvlevanData(datFrom, datTo, lngFirstID, lngLast, intLastExportID, strShowMessage)


            If Not bShowMessage AndAlso lngRet = 0 Then Return -1

            'No data to export, but has manual input
            If lngRet = 10 AndAlso bExport Then
                bKassadagbok = False
                lngRet = 1
            Else
                '+7.6.0.39 
                If lngRet = 5 AndAlso bExport AndAlso IsEconomyTypeSie() Then
                    Return 1
                Else
                    If bExport Then
                        Dim msg As String
                        If IsEconomyTypeSie() And GlbUseKasseDagbok Then
                            msg = LoadResString(10000)
                        Else
                            msg = "Det finns poster som ännu inte är överförda till kassadagbok. Vill du göra en överföring till kassadagbok?"
                        End If
                        Dim userChoice As DialogResult = DialogResult.No

                        If IsAutomaticEcoExport Then
                            DisplayOrLogExportMessage("Det finns poster som ännu inte är överförda till kassadagbok. Sie export avbryts.", False, False)
                        Else
                            userChoice = UserMessage.ShowQuestion(msg)
                        End If

                        If userChoice = DialogResult.No Then
                            Return 0
                        End If
                    Else
                        If UserMessage.ShowQuestion(Me, "Vill du göra en överföring till kassadagbok?") = DialogResult.No Then Return 0
                    End If

                End If
            End If

VidereMedExport2:

            If lngRet = 3 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If UserMessage.ShowQuestion(Me, "Det är redan överfört data registrerat på ett senare datum." & vbCrLf _
                    & "För att överföra äldre data måste du ange dagens kod från Opus support." & vbCrLf _
                    & vbCrLf & "Vill du ange dagens kod?") = DialogResult.Yes Then

                    If CDbl(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & Val(CStr(pubCID)) * 2)) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                        lngRet = 1
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        GoTo VidereMedExport2
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            End If

            If lngRet = 2 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                UserMessage.ShowInformation(Me, ProjectResources.frmOmsetn_RemainingDataFromPreviousFiscalYear)
                Return 0

            ElseIf lngRet = 1 Then 'ok

                bTransactionStarted = False
                bShowMessage = True
                AdoConExp = New ADODB.Connection
                AdoConExp.ConnectionString = AdoCon.ConnectionString
                AdoConExp.CommandTimeout = _adoCommandTimeout
                AdoConExp.Open()

                'Account-element
                chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkVisNavn.Enabled = False
                FellesOpt.Checked = True


                lngRet = HentData(True, bOverfer, True, lngLast, lngCID, lngFirstID, datFrom, datTo, Nothing)

                System.Windows.Forms.Cursor.Current = Cursors.Default

                If lngRet = -1 Then
                    UserMessage.ShowInformation(Me, LoadResString(3357))
                    On Error Resume Next
                    If bTransactionStarted Then
                        AdoConExp.RollbackTrans()
                        economyController.RollbackExport()
                    End If
                    Return 0
                End If

                If bKassadagbok Then
                    Utskrift(True)

                    If UserMessage.ShowQuestion(Me, LoadResString(3355)) = DialogResult.No Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        Return 0
                    End If
                End If
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Else 'no data
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                    strShowMessage = ProjectResources.frmOmsent_Message_NothingToTransfer
                    If UserMessage.ShowWarningQuestion(strShowMessage) = DialogResult.Yes Then
                        StartaEkonomiModul(2, False)
                    End If
                Else
                    strShowMessage = ProjectResources.frmOmsent_Message_NothingToTransfer
                    If UserMessage.ShowWarningQuestion(strShowMessage) = DialogResult.Yes Then
                        StartaEkonomiModul(2, False)
                    End If
                End If


                Return 0

            End If

            'Overføring til kassedagbok
            If lngCID > 0 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If bKassadagbok Then
                    UserMessage.ShowInformation(Me, LoadResString(3359))
                End If
            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Err.Clear()
                On Error Resume Next
                If bShowMessage Then
                    If bTransactionStarted Then
                        AdoConExp.RollbackTrans()
                        economyController.RollbackExport()
                    End If
                    AdoConExp.Close()
                    AdoConExp = Nothing
                End If

                bTransactionStarted = False
                UserMessage.ShowWarning(Me, LoadResString(431) & vbCrLf & LoadResString(3357))
                Return 0
            End If


            If bTransactionStarted Then

                If Not String.IsNullOrWhiteSpace(strShowMessage) Then
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                      " " & strShowMessage & " AND ID <= " & lngLast)
                Else
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                      " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                      " AND ID >= " & lngFirstID & " And ID <= " & lngLast)
                End If

                AdoConExp.CommitTrans()
                economyController.CommitExport()
            End If

            If bShowMessage Then
                AdoConExp.Close()
                AdoConExp = Nothing
            End If

            bTransactionStarted = False
            If bKassadagbok Then
                StartaEkonomiModul(2, False)
            End If
        End If

        Return 1
Exit_Renamed:
        Exit Function
Err_Renamed:
        VisErr("cmdEvlevan")
        Err.Clear()
        On Error Resume Next
        If bShowMessage Then
            If bTransactionStarted Then
                AdoConExp.RollbackTrans()
                economyController.RollbackExport()
            End If
            AdoConExp.Close()
            AdoConExp = Nothing
        End If

        bTransactionStarted = False
        Resume Exit_Renamed

    End Function
    ' From frmOmsetn.6.vb: Omsetn_Load waits: Type frmOverfor is not defined.
    Private Sub Omsetn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Lang As Short

        If Me.WindowState = FormWindowState.Normal Then
            If Me.IsMdiChild = True Then
                Me.Left = 0
                Me.Top = 0
                ' The MDI child fills the parent's client area less a margin. A 1280 x 900 client
                ' area gives a form of 1275 x 798.
                Me.Width = Me.MdiParent.ClientSize.Width - 5
                Me.Height = Me.MdiParent.ClientSize.Height - 102

            End If
        End If
        btnAgresso.Visible = False
        Call modControl.FormatMSDate(cboDato_0)
        Call modControl.FormatMSDate(cboDato_1)
        Micro80 = False

        If OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.DentalCare Then
            EgetOpt.Visible = False
            FellesOpt.Visible = False
            KlinikkOpt.Visible = False
            lblKlinikk.Visible = True
            cboKlinikk.Visible = True
            SetcboKlinikk()
        End If

        Lang = OpusLang
        ' Language 3 hides the post column; every other language shows it.
        If Lang = 3 Then
            bUsePostCol = False
        Else
            bUsePostCol = True
        End If
        chkTOM.Checked = False
        ' With language 2 the transfer button is shown and none of the economy checks below are
        ' run.
        If OpusLang = 2 Then
            OverførPB.Visible = True
        Else
            Dim IsSIEEnabled As Boolean = False
            If UpgradeSupport.IsEconomyTypePresident() Then
                Dim factAccs As New clsAccounts
                factAccs.GetByAccountingID(pubCID)
                If factAccs.SieXML Then
                    IsSIEEnabled = True
                End If

                Dim sql As Object
                sql = "SELECT FileEcoExportID, FileDate, ResponseMessage FROM FileEcoExport WHERE Company_ID = " & OpusGlobal.Instance.ActiveBusiness.Blid
                ' Rows whose response starts with this acknowledgement text are left out. Every
                ' other response counts as a file that must be sent again.
                sql = sql & " AND ResponseMessage NOT LIKE 'TDI recieved the request from Opus%'"
                sql = sql & " AND FileDate > '2012-01-01 00:00:00' ORDER BY FileDate"
                Dim ds As New DataSet
                ds = DatabaseFactory.ExecuteDataSet(sql)
                If ds.Tables(0).Rows.Count > 0 Then
                    If MessageBox.Show("Det finns skickade filer till LANVIVIO med Status=Fel. De bör skickas in på nytt för att bokföring " _
                                       + "ska bli korrekt. Vill du öppna Historik-fönstret för att kunna skicka filerna på nytt?", _
                                       "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim frmHistorik As New frmOverfor(True)
                        frmHistorik.ShowDialog()
                    End If
                End If

                sql = "SELECT FileEcoExportID, FileDate, ResponseMessage FROM FileEcoExport WHERE Company_ID = " & OpusGlobal.Instance.ActiveBusiness.Blid
                ' Only files from the last seven days are looked at. An empty result with SIE XML
                ' enabled means nothing was sent within that week.
                sql = sql & " AND FileDate > " & sqlDato(Date.Now.AddDays(-7))
                Dim rs As New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rs.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If rs.EOF And IsSIEEnabled Then
                    MessageBox.Show("Du har inte ""Skickat till LANVIVIO"" på över en vecka och bör göra det snarast. LANVIVIO rekommenderar att " &
                                    "skicka filerna dagligen för bokföring och för att undvika att filerna blir för stora.")
                End If

            End If

            ' And binds tighter than Or, so this reads (GlbUseKasseDagbok And _useKassadagbok) Or
            ' IsSIEEnabled.
            If GlbUseKasseDagbok And _useKassadagbok Or IsSIEEnabled Then
                cmdEvlevan.Visible = False
                If Not ProgRegn9() Then
                    If OpusGlobal.Instance.Permission.HasAccess(Main.Entity.FileTransfer, Main.Permission.InputWriteAndDelete) _
                                        Or OpusGlobal.Instance.Permission.HasAccess(Main.Entity.EcoExport, Main.Permission.InputWriteAndDelete) Then
                        If GlbLanvivio Then
                            cmdEvlevan.Visible = True
                        Else
                            cmdEvlevan.Visible = True
                        End If
                        ' On a test database the button stays visible but disabled.
                        If PUBDBtest Then cmdEvlevan.Enabled = False
                    Else
                        If GlbLanvivio = True Then
                            cmdEvlevan.Visible = True
                        Else
                            cmdEvlevan.Enabled = False
                        End If
                        If PUBDBtest Then cmdEvlevan.Enabled = False
                    End If
                End If
            End If

            If ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren() Then
                OverførPB.Visible = False
                If OpusGlobal.Instance.Permission.HasAccess(Main.Entity.FileTransfer, Main.Permission.InputWriteAndDelete) _
                                        Or OpusGlobal.Instance.Permission.HasAccess(Main.Entity.EcoExport, Main.Permission.InputWriteAndDelete) Then
                    OverførPB.Visible = True
                Else
                    OverførPB.Visible = True
                End If
                cmdHistorik.Visible = True
            ElseIf ProgRegn9() Then
                OverførPB.Visible = False
                If OpusGlobal.Instance.Permission.HasAccess(Main.Entity.FileTransfer, Main.Permission.InputWriteAndDelete) _
                                        Or OpusGlobal.Instance.Permission.HasAccess(Main.Entity.EcoExport, Main.Permission.InputWriteAndDelete) Then
                    OverførPB.Visible = True
                Else
                    OverførPB.Visible = False
                End If
                cmdHistorik.Visible = True
            ElseIf ProgRegn1() Or ProgRegn2() Or ProgRegn3() Or UpgradeSupport.IsEconomyTypePresident() Or ProgRegn5() Or UpgradeSupport.IsEconomyTypeSie() Then
                OverførPB.Visible = True
                cmdHistorik.Visible = True
            Else
                OverførPB.Visible = False
                cmdHistorik.Visible = False
            End If
        End If

        IniSpread1()
        ' This is set only after IniSpread1, so code that checks the flag sees a grid that is
        ' already set up.
        _IsInitialized = True

        ' This runs last, so DentalCare hides the transfer button whatever the rights checks above
        ' decided.
        If OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.DentalCare Then
            OverførPB.Visible = False
        End If
    End Sub
    ' From frmOmsetn.6.vb: Command1_Click waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim uID As Integer
        Dim DatoFra As Date
        Dim DatoTil As Date
        Dim List As List(Of Integer)
        ' The form is reloaded only when dates can be found for the latest transfer ID. Otherwise
        ' the form stays as it is.
        uID = HentSisteOvfID()
        If FinnOvfDatoer(DatoFra, DatoTil, uID) Then
            ' This uses the same fixed option set that PrepareSIE applies before calling HentData.
            Micro80 = True
            chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
            chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
            chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisNavn.Enabled = False
            FellesOpt.Checked = True
            cboDato_0.Text = CStr(DatoFra)
            cboDato_1.Text = CStr(DatoTil)
            Call HentData(False, False, False, uID, 0, 0, Nothing, Nothing, List)
        End If
    End Sub
    ' From frmOmsetn.6.vb: PrepareSIE waits: RollbackExport is not a member of EconomyController.
    ''' <param name="patientDetailsForUntransferedBankPayments">Patientdata formaterat till visning 
    ''' i fel texten.</param>
    Private Function PrepareSIE(ByVal patientDetailsForUntransferedBankPayments As String) As List(Of Integer)

        Dim Resultat As Integer
        Dim TransferStarted As Object
        Dim DatoFra As Date
        Dim DatoTil As Date
        Dim rsList As List(Of Integer)

        rsList = New List(Of Integer)

        ' Vid Sie-export ska posterna för det aktuella året hämtas, d.v.s.
        ' om man väljer "I år" och det kommer nya kvitton efter bokföringsintervallet,
        ' ska dessa alltså exporteras i samband med nästa export.

        'La till 2013-01-28
        If UpgradeSupport.IsEconomyTypeSie() Then
            On Error GoTo VisErrExit
            chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim factAccs As New clsAccounts
            factAccs.GetByAccountingID(pubCID)
            Dim _fromDate As Date = factAccs.FinancialYearFrom
            Dim _toDate As Date = factAccs.FinancialYearTo
            factAccs = Nothing
            ' The export window runs from one year before the start of the financial year to one
            ' year after its end. A 12‑month financial year therefore gives a 36‑month window, and
            ' HentData is read over that whole span.
            DatoFra = _fromDate.AddYears(-1)
            DatoTil = _toDate.AddYears(1)
            ' This is cleared before HentData, so the commit and rollback below act only on a
            ' transaction flagged after this point.
            bTransactionStarted = False
            ' TransferStarted stays Nothing when the SIE branch is skipped. Under Option Strict
            ' Off, Nothing converts to False, so the close and rollback blocks below do nothing in
            ' that case.
            TransferStarted = True
            AdoConExp = New ADODB.Connection
            ' The export gets its own connection, opened from the shared connection string, so its
            ' transaction is kept apart from AdoCon.
            AdoConExp.ConnectionString = AdoCon.ConnectionString
            AdoConExp.CommandTimeout = _adoCommandTimeout
            AdoConExp.Open()
            chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
            chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
            chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisNavn.Enabled = False
            FellesOpt.Checked = True
            Resultat = HentData(True, False, False, pubCID, 0, 0, DatoFra, DatoTil, rsList)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' A result of -1 means HentData failed. The database transaction and the
            ' economyController export are rolled back together, so neither stays half done.
            If Resultat = -1 Then
                Dim msg As String = LoadResString(3357)
                If patientDetailsForUntransferedBankPayments <> "" Then
                    msg = msg & vbNewLine & vbNewLine & "Det finns icke överförda inbetalningar hos följande patienter:" & vbNewLine & patientDetailsForUntransferedBankPayments
                End If
                DisplayOrLogExportMessage(msg, , False)
                ' From here on, errors are ignored. A failing rollback then cannot jump to
                ' VisErrExit, and the empty list is still returned.
                On Error Resume Next
                If bTransactionStarted Then
                    AdoConExp.RollbackTrans()
                    economyController.RollbackExport()

                End If
                rsList.Clear()
                Return rsList
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
        End If

        ' An empty list means there is nothing to export. The transaction is rolled back and the
        ' connection closed before the message is shown.
        If rsList.Count > 0 Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Else

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Err.Clear()
            On Error Resume Next
            If TransferStarted Then
                If bTransactionStarted Then
                    AdoConExp.RollbackTrans()
                    economyController.RollbackExport()
                End If
                AdoConExp.Close()
                AdoConExp = Nothing
            End If
            bTransactionStarted = False

            DisplayOrLogExportMessage(LoadResString(431) & vbNewLine & LoadResString(3357), , True)
            rsList.Clear()
            Return rsList
        End If

        ' The database is committed first, then the economyController export, the same pairing the
        ' rollback paths use.
        If bTransactionStarted Then
            AdoConExp.CommitTrans()
            economyController.CommitExport()

        End If

        If TransferStarted Then
            AdoConExp.Close()
            AdoConExp = Nothing
        End If

        bTransactionStarted = False

        Return rsList

' Any error raised after On Error GoTo in the SIE branch ends up here. The caller gets an empty
' list, the same as when there is no data.
VisErrExit:
        ErrMod.VisErr("PrepareSIE")
        Err.Clear()
        On Error Resume Next

        If TransferStarted Then
            If bTransactionStarted Then
                AdoConExp.RollbackTrans()
                economyController.RollbackExport()
            End If
            AdoConExp.Close()
            AdoConExp = Nothing
        End If
        bTransactionStarted = False
        rsList.Clear()
        Return rsList
    End Function
    ' From frmOmsetn.7.vb: Utskrift waits: UsePrinterDialog is not a member of PrintType.
    ''' <summary>
    ''' Builds a title from the grid text, the chosen scope and the no-refresh note, then prints the
    ''' grid through rptTurnover.
    ''' </summary>
    Private Sub Utskrift(ByRef bExportEvlevan As Boolean, ByRef landscape As Boolean)
        Dim rptRapp As rptTurnover
        Dim replaceMe As String
        Dim hostVarible As Double
		
		' In automatic export nothing is printed and column widths are left as they are.
		If IsAutomaticEcoExport Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Const crMinWidth As Short = 8 'Min following SS in widhts

        Try

            'Adjust column widths to text
            If (SS.Columns.Count > 0) Then

                Dim i As Short
                Dim size As Short
                Dim TextCount, space As Short
                Dim Sum As Double

                ' Only the left split's columns are resized; the first three are skipped.
                For i = 0 To SS.Splits.Item(0).DisplayColumns.Count - 1

                    'Skip the first ones with names
                    If i > 2 Then
                        Sum = 0
                        TextCount = 0

                        'Set size of column to largest text in any cell
                        For size = 0 To SS.Splits.Item(0).Rows.Count

                            ' Cells that do not parse as a number add nothing to the total or the
                            ' width.
                            If Double.TryParse(SS.Splits.Item(0).DisplayColumns(i).DataColumn.CellValue(size).ToString(), hostVarible) Then
                                Sum += hostVarible
                                TextCount = System.Math.Max(TextCount, hostVarible.ToString("N").Length)

                            End If
                        Next
                        ' The column total is counted too, since its formatted text can be longer
                        ' than any single cell.
                        TextCount = System.Math.Max(TextCount, Sum.ToString("N").Length)

                        If OpusLang = 3 Then
                            'Compare text width to caption
                            space = System.Math.Max(0, SS.Splits.Item(0).DisplayColumns(i).DataColumn.Caption.Length)
                            TextCount = System.Math.Max(space, TextCount)
                        End If
                        ' Width is the font size in points times the character count, with at
                        ' least 8 characters. For example, a 9 pt font with a longest figure of
                        ' "123,456.00" (10 characters) gives 90.
                        SS.Splits.Item(0).DisplayColumns(i).Width = SS.Splits.Item(0).DisplayColumns(i).Style.Font.SizeInPoints * (System.Math.Max(crMinWidth, TextCount))
                    End If
                Next

            End If

            replaceMe = SS.Text

            ' The first checked option wins. If none is checked, the title is just the grid text.
            Select Case True

                Case EgetOpt.Checked
                    replaceMe = replaceMe & vbTab & vbTab & LoadResString(3345) & " " & objWkr.DisplayedEmployeeNo & " " & objWkr.Name
                Case FellesOpt.Checked
                    If OpusLang = 3 Then
                        ' OpusLang 3 puts a different label in front of the RF number than the
                        ' other languages.
                        replaceMe = replaceMe & vbTab & vbTab & LoadResString(3346) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(7170) & objWkr.RFNo
                    Else
                        replaceMe = replaceMe & vbTab & vbTab & LoadResString(3346) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(3347) & objWkr.RFNo
                    End If
                Case KlinikkOpt.Checked
                    replaceMe = replaceMe & vbTab & vbTab & LoadResString(3348) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(3347) & objWkr.RFNo
            End Select

            'Possibly alter text if not refresh
            If chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Checked Then
                replaceMe = replaceMe & vbTab & vbTab & LoadResString(3349)
            End If
				
            ' The audit record is written before the report is built, so a print that fails or is
            ' cancelled in the printer dialog is still logged.
            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTurnoverSurvey, clsAudit.AuditSeverity.Low, "Print TurnoverSurvey", False)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            rptRapp = New rptTurnover(SS, replaceMe)
            OPUS.UI.General.PrintUI.PrintReport(rptRapp, OPUS.UI.General.PrintType.UsePrinterDialog, landscape)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        Catch ex As Exception

            MyBase.HandleError(ex)

        Finally
            ' Resets the cursor also when building or printing the report throws.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub
    ' From frmOmsetn.7.vb: ResizeKolonner waits: Maskinader is not a member of MinorApplicationType.
	''' <summary>
	''' Sets which grid columns show, by OpusLang, EVLEVAN export and print, in left split 0 and right
	''' split 1. Columns not named in a branch keep the state they had from earlier calls.
	''' </summary>
	Private Sub ResizeKolonner(ByRef bPrint As Boolean, ByRef bExportEvlevan As Boolean)

        ' Columns 16 to 18 and 21 start hidden and 19 starts shown; later branches only override
        ' these. Columns 16 to 18 come back only for OpusLang 1 with specialCounty above zero.
        SS.Splits.Item(1).DisplayColumns(16).Visible = False
        SS.Splits.Item(1).DisplayColumns(17).Visible = False
        SS.Splits.Item(1).DisplayColumns(18).Visible = False
            SS.Splits.Item(1).DisplayColumns(19).Visible = True
            SS.Splits.Item(1).DisplayColumns(21).Visible = False
         

        ''dette gjøres for å skaffe mer plass ... ''

        If bExportEvlevan Then

            ''For EVLEVAN:                                 ''
            ''setter de nødvendige kolonner som synlig  ''
            SS.Splits.Item(1).DisplayColumns(6).Visible = True
            SS.Splits.Item(1).DisplayColumns(7).Visible = True

            ' For EVLEVAN the whole left split is hidden, then only the date or the day column is
            ' shown again. Right-split columns keep their earlier state, apart from 6 and 7 and
            ' those set at the top.
            For Each Column As C1.Win.C1TrueDBGrid.C1DisplayColumn In SS.Splits.Item(0).DisplayColumns
                Column.Visible = False
            Next

            If chkVisDag.Checked Then
                SS.Splits.Item(0).DisplayColumns(1).Visible = False
                SS.Splits.Item(0).DisplayColumns(2).Visible = True
            Else
                SS.Splits.Item(0).DisplayColumns(1).Visible = True
                SS.Splits.Item(0).DisplayColumns(2).Visible = False
            End If

            ' Column 19 was shown at the top, so for EVLEVAN it stays visible unless this condition
            ' holds.
            If (IsEconomyTypeSie() And (OPUS.[Global].OpusGlobal.Instance().App.MinorType <> OPUS.Main.MinorApplicationType.Maskinader)) Or OpusLang = 1 Then
                'Sette navnefelt invisible for Sverige 
                SS.Splits.Item(1).DisplayColumns(19).Visible = False
            End If
        Else

            SS.Splits.Item(0).DisplayColumns(0).Visible = False

            If chkVisDag.Checked Then

                SS.Splits.Item(0).DisplayColumns(1).Visible = False
                SS.Splits.Item(0).DisplayColumns(2).Visible = True
            Else

                SS.Splits.Item(0).DisplayColumns(1).Visible = True
                SS.Splits.Item(0).DisplayColumns(2).Visible = False
            End If

            ' The name column shows only in the per-period view with names ticked.
            If chkVisDag.Checked = True Or Not chkVisNavn.Checked Then
                SS.Splits.Item(0).DisplayColumns(3).Visible = False
            Else
                SS.Splits.Item(0).DisplayColumns(3).Visible = True
            End If

            Select Case OpusLang

                Case 0
                    If bPrint And ProgRegn9() = True Then
                        ''Endringer for Norge
                        ''Justering av utskrift ''

                        If chkVisDag.Checked Then
                            SS.Splits.Item(0).DisplayColumns(1).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = True
                        Else

                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                        End If

                    End If

                    With SS.Splits.Item(1)
                        'Visible display columns
                        'Brukerfinansiering
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        ' Column 11 is only ever shown by this method, never hidden, so with
                        ' bUsePostCol false it keeps its earlier state. The same holds in the
                        ' other language branches.
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If

                        'Eldreomsorg
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True

                        'Forsikring
                        If ProgRegn9() = True Then
                            .DisplayColumns(25).Visible = True
                            .DisplayColumns(30).Visible = True
                        Else
                            .DisplayColumns(25).Visible = False
                            .DisplayColumns(30).Visible = False
                        End If

                        'Trygdeverket
                        If objNet.Utg1 = 2 Then
                            .DisplayColumns(20).Visible = True
                            .DisplayColumns(21).Visible = True
                        Else
                            .DisplayColumns(20).Visible = False
                        End If

                        'Invisible display columns
                        .DisplayColumns(5).Visible = False
                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(26).Visible = False
                        ' Despite the heading, 27 and 28 are shown here.
                        .DisplayColumns(27).Visible = True
                        .DisplayColumns(28).Visible = True
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False
                        .DisplayColumns(36).Visible = False

                        If bPrint And ProgRegn9() = True Then

                        End If
                    End With
                    
                        
                Case 1
                    ' Shows every right-split column from 4 up, then hides the exceptions below.
                    ' The order matters, since the later lines override the loop.
                    For i = 4 To SS.Splits.Item(1).DisplayColumns.Count - 1
                        SS.Splits.Item(1).DisplayColumns(i).Visible = True
                    Next

                    SS.Splits.Item(1).DisplayColumns(34).Visible = False
                    SS.Splits.Item(1).DisplayColumns(35).Visible = False
                    SS.Splits.Item(1).DisplayColumns(5).Visible = False
                    SS.Splits.Item(1).DisplayColumns(36).Visible = True
                    SS.Splits.Item(1).DisplayColumns(16).Visible = False
                    SS.Splits.Item(1).DisplayColumns(17).Visible = False
                    SS.Splits.Item(1).DisplayColumns(18).Visible = False
                    SS.Splits.Item(1).DisplayColumns(19).Visible = False

                    SS.Splits.Item(1).DisplayColumns(21).Visible = False

                    ' Columns 16 to 18 were hidden just above; they return only for a county above
                    ' zero.
                    If specialCounty > 0 Then
                        SS.Splits.Item(1).DisplayColumns(16).Visible = True
                        SS.Splits.Item(1).DisplayColumns(17).Visible = True
                        SS.Splits.Item(1).DisplayColumns(18).Visible = True
                    End If

                    If chkVisDag.Checked = True Then

                        ' In day view column 2 is relabelled and the left split is sized by
                        ' SetLeftSplitAndColumnsWidth instead of by hand.
                        SS.Columns(2).Caption = LoadResString(9)
                        SetLeftSplitAndColumnsWidth()
                        ' The right split takes whatever width the left split leaves.
                        SS.Splits.Item(1).SplitSize = SS.Width - SS.Splits.Item(0).SplitSize

                    Else

                        SS.Splits.Item(0).DisplayColumns(0).Visible = False
                        SS.Columns(1).Caption = LoadResString(3378)
                        If chkVisNavn.CheckState = 0 Then
                            SS.Splits.Item(0).DisplayColumns(3).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            ' The left split width follows the visible left columns: column 1,
                            ' plus column 3 when names are shown.
                            SS.Splits.Item(0).SplitSize = (SS.Splits.Item(0).DisplayColumns(1).Width) + 18
                        Else
                            SS.Splits.Item(0).DisplayColumns(3).Visible = True
                            SS.Splits.Item(0).DisplayColumns(1).FooterDivider = False
                            SS.Splits.Item(0).SplitSize = (SS.Splits.Item(0).DisplayColumns(1).Width + SS.Splits.Item(0).DisplayColumns(3).Width) + 18
                        End If

                        SS.Splits.Item(1).SplitSize = VB6.PixelsToTwipsX(SS.Width) - SS.Splits.Item(0).SplitSize
                    End If
                Case 2, 3
                    With SS.Splits.Item(1)

                        ''Visible display columns   
                        ''Brukerfininsiering     ''
                        .DisplayColumns(4).Visible = True
                        ' Column 5 is shown only for OpusLang 2 in this branch.
                        If OpusLang = 2 Then
                            .DisplayColumns(5).Visible = True
                        End If
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(8).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        ''Eldreomsorg
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True

                        .DisplayColumns(22).Visible = True

                        .DisplayColumns(34).Visible = True

                        'invisible display columns
                        .DisplayColumns(20).Visible = False
                        .DisplayColumns(23).Visible = False

                        .DisplayColumns(24).Visible = False

                        .DisplayColumns(30).Visible = False

                        .DisplayColumns(26).Visible = False
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False

                        .DisplayColumns(36).Visible = False

                        ' This inner choice runs after the shared lists above, so its settings
                        ' win. For OpusLang 3, columns 5 and 34 end hidden and 23, 25 and 31 to 33
                        ' end shown.
                        Select Case OpusLang
                            Case 2
                                .DisplayColumns(35).Visible = False
                            Case 3
                                .DisplayColumns(34).Visible = False
                                .DisplayColumns(5).Visible = False
                                .DisplayColumns(25).Visible = True
                                .DisplayColumns(31).Visible = True
                                .DisplayColumns(23).Visible = True
                                .DisplayColumns(32).Visible = True
                                .DisplayColumns(33).Visible = True
                        End Select
                    End With

                Case 4

                    If bPrint And ProgRegn9() = True Then
                        ''Endringer for Danmark ''
                        ''Justering av utskrift

                        If chkVisDag.Checked Then
                            SS.Splits.Item(0).DisplayColumns(1).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = True
                        Else

                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                        End If

                    End If


                    With SS.Splits.Item(1)
                        'Visible display columns
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(5).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True
                        .DisplayColumns(25).Visible = False
                        .DisplayColumns(36).Visible = False
                        ' Column 30 follows ProgRegn9, as in Case 0; column 25 stays hidden for
                        ' OpusLang 4.
                        If ProgRegn9() = True Then
                            .DisplayColumns(30).Visible = True
                        Else
                            .DisplayColumns(30).Visible = False
                        End If
                        .DisplayColumns(20).Visible = True
                        .DisplayColumns(22).Visible = True

                        'invisible display columns
                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(26).Visible = False

                        .DisplayColumns(27).Visible = False
                        .DisplayColumns(28).Visible = False
                        ' Despite the heading, 31 to 33 are shown for OpusLang 4.
                        .DisplayColumns(31).Visible = True
                        .DisplayColumns(32).Visible = True
                        .DisplayColumns(33).Visible = True
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False

                    End With
                Case Else
                    With SS.Splits.Item(1)
                        'visible display columns
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True
                        If objNet.Utg1 = 2 Then
                            .DisplayColumns(20).Visible = True
                        Else
                            .DisplayColumns(20).Visible = False
                        End If

                        'invisible display columns
                        .DisplayColumns(5).Visible = False
                        .DisplayColumns(22).Visible = False

                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(25).Visible = False

                        .DisplayColumns(26).Visible = False
                        .DisplayColumns(30).Visible = False
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False
                        .DisplayColumns(36).Visible = False

                    End With
            End Select
        End If
        ' Column 37 is hidden on every path, including Case 1, whose loop turns it on first.
        SS.Splits.Item(1).DisplayColumns(37).Visible = False
    End Sub
    ' From frmOmsetn.8.vb: Transfer waits: CDate is not a member of Microsoft.VisualBasic.
	Private Sub Transfer()
		Dim forsteDato, sisteDato As Date
		Dim lngOvfId As Integer
		Dim pasientFakturert As Boolean
		Dim CreateTrans As Boolean
		Dim HentedeKonto As Integer
		Dim x As Integer
		Dim WriteLine As Boolean
		Dim FornyOvfFil As Boolean
		Dim lf As Integer
		Dim f_dato, t_dato, espaDate As DateTime
		Dim ExtCondi As Long
		Dim CreateFlag As Boolean
		Dim CheckDate As Short
		Dim ExportDate As DateTime
		Dim sql, ExtractBarTekst As String
		Dim ExtractFormat As ExternalServiceTypeID
		Dim sieResult As Short
		Dim ora As ADODB.Recordset
		Dim OvfID As Integer
		Dim lastEcoExportID As Long
		Dim questionResult As Windows.Forms.DialogResult
		Dim Upassw As OPUS_PW_Type
		Dim accountsAfterTransfer As clsAccounts
		Dim journalSql As String
		Dim rsJournal As ADODB.Recordset

		Dim sisteOvfTxt As String

		_opusSetting = New OPUS.Global.OpusSetting(False)

		' Setting 9000/13 per computer holds the transfer file path used by ProgRegn1.
		sisteOvfTxt = CStr(_opusSetting.GetSetting(9000, 13, OPUS.Global.OpusGlobal.Instance.ActiveComputer.ComputerID, OPUS.Main.SettingType.ComputerSetting))

		On Error GoTo ErrHandler

		Dim differentYearThanLastTransfer As Boolean = False
		Dim lastReportTransferedFinancialYearTo As DateTime? = Nothing
		Dim lastReportTransferedFinancialYearFrom As DateTime? = Nothing
		Dim hasCostCenterFromSieAnalys1 As Boolean = False
		Dim accountsForPresident As New clsAccounts
		Dim country As Long

		If IsEconomyTypePresident() Then
			With accountsForPresident
				.GetByAccountingID(pubCID)
				' This flag is the account's SieXML setting. It chooses the question text and
				' the branch taken below.
				differentYearThanLastTransfer = accountsForPresident.SieXML
				accountsForPresident = Nothing
			End With
		ElseIf IsEconomyTypeSie() Then
			With accountsForPresident
				.GetByAccountingID(pubCID)
				If accountsForPresident.ExtendedSie Then
					hasCostCenterFromSieAnalys1 = accountsForPresident.CostCenter
				End If
			End With
		End If

		Dim msgText As String

		' An empty transfer file path blocks the transfer only for economy types not listed
		' here. The else branch then asks for the file.
		If sisteOvfTxt <> "" OrElse IsEconomyTypePresident() OrElse ProgRegn5() OrElse objNet.REGNSKAP = 7 OrElse IsEconomyTypeSie() OrElse ProgRegn9() OrElse ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren() Then
			If IsEconomyTypePresident() And differentYearThanLastTransfer Then
				msgText = "Vill du skicka omsättningsrapporten till Praktikertjänst AB för bokföring?"
			Else
				msgText = LoadResString(3352)
			End If

			' Automatic export skips the question; questionResult keeps its default and the
			' OrElse below lets the run continue.
			If IsAutomaticEcoExport = False Then
				questionResult = UserMessage.ShowQuestion(msgText)
			End If

			If IsAutomaticEcoExport OrElse questionResult = Windows.Forms.DialogResult.Yes Then
				chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

				If ProgRegn10() Then
					If GlbUseKasseDagbok = False Then OpenEvlevan(True, True)
					sql = "SELECT EcoExportItemID, RegDate, EcoExport_ID, FinancialYearFrom, FinancialYearTo " & _
					   "FROM EcoExportItem LEFT JOIN EcoExport " & _
					   "On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID " & _
					   "WHERE Company_ID = " & pubCID & " " & "AND Exported_ID IS NULL " & _
					   "ORDER BY RegDate DESC"

					ora = New ADODB.Recordset
					' Sort on the recordset further down needs a client-side cursor.
					ora.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					ora.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

					If Not ora.EOF Then
						' Only the newest pending item is checked. CheckDate 1 means it was
						' registered today and 2 means earlier. CheckDate stays 0 when nothing
						' is pending, which leads to the "nothing to transfer" warning.
						If DateDiff(DateInterval.Day, VB.CDate(ora.Fields("RegDate").Value), Today) = 0 Then
							CheckDate = 1 'transactions exists for today
						Else
							CheckDate = 2 'transactions not exist for today
						End If
						CreateFlag = True
					End If
					If CheckDate = 1 Then
						CreateFlag = True
					ElseIf CheckDate = 2 Then
						If GlbUseKasseDagbok Then
							If UserMessage.ShowWarningQuestion("Det er ikke foretatt overføring til kassadagboken i dag. Vil du avbryte for å overføre til kassadagboken først?") = Windows.Forms.DialogResult.Yes Then
								Exit Sub
							Else
								CreateFlag = True
							End If
						Else
							CreateFlag = True
						End If
					Else
						If GlbUseKasseDagbok Then
							UserMessage.ShowWarning(Me, "Det finnes ingen transaksjoner å overføre til driftsregnskapet i kassadagboken." & vbNewLine & "Foreta evt. først en overføring til kassadagboken.")
						Else
							UserMessage.ShowWarning(Me, LoadResString(3358))
						End If
					End If

					If CreateFlag Then
						' The query returns rows by RegDate descending only so the first row
						' gives the newest RegDate for the today check. Re-sorting by
						' financial year makes the years export oldest first, with rows of one
						' year next to each other for the comparison below.
						ora.Sort = "FinancialYearFrom ASC, FinancialYearTo ASC, RegDate ASC"
						ora.MoveFirst()
						Do While Not ora.EOF
							' An export call is made only when both FinancialYearFrom and
							' FinancialYearTo differ from the previous row's. f_dato and
							' t_dato start at the default date, so the first row always
							' qualifies.
							If CBool(DateDiff(DateInterval.Day, f_dato, VB.CDate(ora.Fields("FinancialYearFrom").Value))) And DateDiff(DateInterval.Day, t_dato, VB.CDate(ora.Fields("FinancialYearTo").Value)) Then
								If IsBellaren() Then
									ExtractFormat = ExternalServiceTypeID.Bellaren_20
								ElseIf ProgRegn11() Then
									ExtractFormat = ExternalServiceTypeID.CM_Connect_ECO
								Else
									ExtractFormat = ExternalServiceTypeID.XML_BAS
								End If
								ExtractBarTekst = ""
								sieResult = _opusGlobal.MainWebService.WriteSIETransactionFile(pubCID, VB.CDate(ora.Fields("FinancialYearFrom").Value), VB.CDate(ora.Fields("FinancialYearTo").Value), False, True, False, 0, "", "", ExtractFormat, ExtractBarTekst)
								Select Case sieResult
									Case -1000
										If GlbUseKasseDagbok Then
											UserMessage.ShowWarning(Me, "Det finns inga linjer i kassadagbok att överföra till driftsregnskap." & vbNewLine & "Gör först en överföring till kassadagbok.")
										Else
											UserMessage.ShowWarning(Me, LoadResString(3358))
										End If
									Case -1001
										UserMessage.ShowError(Me, "Det er ikke angitt mappe for lagring av eksportfilen")
									Case -1002
										UserMessage.ShowError(Me, "Kan ikke opprette ID til filen")
									Case -1003
										UserMessage.ShowError(Me, "Feil ved skriving av XML-fil til disken")
									Case -1004
										UserMessage.ShowError(Me, "Kan ikke hente filnavn")
									Case -1005
										UserMessage.ShowError(Me, "Feil ved lesing for eksport")
									Case -1006
										UserMessage.ShowError(Me, "Feil ved oppdatering av Exported_ID")
									Case -1007
										UserMessage.ShowError(Me, "Feil ved lesing for å hente neste FileNo i FileEcoExport")
									Case -1008
										UserMessage.ShowError(Me, "Feil ved oppdatering av FileEcoExport")
									Case -1009
										UserMessage.ShowError(Me, "Brukeren har avbrutt operasjonen")
									Case -1020
										UserMessage.ShowError(Me, "Cannot retrieve the external service data")
									Case 0
										If Not String.IsNullOrWhiteSpace(ExtractBarTekst) Then
											UserMessage.ShowWarning(Me, ExtractBarTekst)
										Else
											UserMessage.ShowInformation(Me, LoadResString(9246))
										End If
									Case Else
										UserMessage.ShowError(Me, "Fel " & CStr(sieResult))
								End Select

								' Any non-zero result ends the loop, so later financial years
								' are not attempted after a failure. Years already exported
								' stay exported.
								If sieResult <> 0 Then Exit Sub
							End If

							f_dato = VB.CDate(ora.Fields("FinancialYearFrom").Value)
							t_dato = VB.CDate(ora.Fields("FinancialYearTo").Value)
							ora.MoveNext()
						Loop
					End If

					ora.Close()
					ora = Nothing
					' The audit record is written even when nothing was exported.
					MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
					Exit Sub
				ElseIf IsEconomyTypePresident() AndAlso differentYearThanLastTransfer OrElse ProgRegn11() OrElse IsBellaren() Then

					If GlbUseKasseDagbok = False Then
						Dim res As Integer = OpenEvlevan(False, True)
						If res = -1 Then
							Select Case True
								Case EgetOpt.Checked
									Upassw = OPUS_PW_Type.cPW_CompanyWorker
								Case FellesOpt.Checked
									Upassw = OPUS_PW_Type.cPW_Company
								Case KlinikkOpt.Checked
									Upassw = OPUS_PW_Type.cPW_Company
							End Select
							' A password is asked for only when OpenEvlevan returned -1. The Eget
							' option needs the worker password; Felles and Klinikk need the
							' company password.
							If CheckPassword(Upassw, -1, "-1", -1, "-1") = False Then
								Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
								UserMessage.ShowInformation("Funktionen avbruten. För att skicka omsättningsrapport/bokföring till LANVIVIO måste även ev lösenord för ekonomi anges.")
								Exit Sub
							End If
						End If
					End If

					If ProgRegn11() OrElse IsBellaren() Then
						accountsForPresident.GetByAccountingID(pubCID)
						If IsAutomaticEcoExport And IsBellaren() Then
							' For automatic Bellaren export, an unset financial year start
							' ends the run, since earlier-year payments are selected relative
							' to that date.
							If accountsForPresident.FinancialYearFrom = Nothing Then
								DisplayOrLogExportMessage(ProjectResources.frmOmsetn_FinancialYearIsMissing, True, False)
								Exit Sub
							End If
						End If
						' Bank payments from before the financial year are exported as a whole
						' calendar year taken from the first row's RefDato. A RefDato in year
						' Y gives 1 January Y to 31 December Y. CheckDate 3 then skips the
						' today check and shows the "data outside financial year" message.
						Dim untransferedBankPayments As DataSet = GetUntransferedBankPaymentsFromPreviousYear(accountsForPresident.FinancialYearFrom)
						If untransferedBankPayments.Tables(0).Rows.Count > 0 Then
							Dim refDate As DateTime = CDate(untransferedBankPayments.Tables(0).Rows(0)("RefDato"))
							Dim fromDate As New DateTime(refDate.Year, 1, 1)
							Dim toDate As New DateTime(refDate.Year, 12, 31)
							CreateExportOfUntransferedRows(untransferedBankPayments, fromDate, toDate)
							CheckDate = 3
						End If

						untransferedBankPayments = GetUntransferedBankPayments()
						If untransferedBankPayments.Tables(0).Rows.Count > 0 Then
							CreateExportOfUntransferedRows(untransferedBankPayments, accountsForPresident.FinancialYearFrom, accountsForPresident.FinancialYearTo)
						End If
					End If

					sql = "SELECT EcoExportItemID, RegDate, EcoExport_ID, FinancialYearFrom, FinancialYearTo " & _
					   "FROM EcoExportItem LEFT JOIN EcoExport " & _
					   "On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID " & _
					   "WHERE Company_ID = " & pubCID & " " & "AND Exported_ID IS NULL " & _
					   "ORDER BY RegDate DESC"

					ora = New ADODB.Recordset
					ora.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					ora.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

					' CheckDate 3 set above is kept, so a run that only exported earlier-year
					' payments is not judged by today's items.
					If Not ora.EOF And CheckDate <> 3 Then
						If DateDiff(DateInterval.Day, VB.CDate(ora.Fields("RegDate").Value), Today) = 0 Then
							CheckDate = 1 'transactions exists for today
						Else
							CheckDate = 2 'transactions not exist for today
						End If
						CreateFlag = True
					End If
					If CheckDate = 1 Then
						CreateFlag = True
					ElseIf CheckDate = 2 Then
						If GlbUseKasseDagbok Then
							If IsAutomaticEcoExport Then
								DisplayOrLogExportMessage(ProjectResources.frmOmsetn_NotTransferredTransactionsToCashDiaryExist, False, False)
								Exit Sub
							ElseIf UserMessage.ShowWarningQuestion(ProjectResources.frmOmsetn_NoTransferToCashDiaryToday) = Windows.Forms.DialogResult.Yes Then
								Exit Sub
							Else
								CreateFlag = True
							End If
						Else
							CreateFlag = True
						End If
					ElseIf CheckDate <> 3 Then
						If GlbUseKasseDagbok Then
							DisplayOrLogExportMessage(ProjectResources.frmOmsetn_NoTransactionToTransferToCashDiary, True, False)
						Else
							DisplayOrLogExportMessage(LoadResString(3358), True, False)
						End If
					End If

					' Export of the pending items is forced after earlier-year payments, even
					' when the normal checks would not set CreateFlag.
					If CheckDate = 3 AndAlso (ProgRegn11() OrElse IsBellaren()) Then
						DisplayOrLogExportMessage(ProjectResources.frmOmsetn_DataOutsideFinancialYear, False, False)
						CreateFlag = True
					End If

					If CreateFlag Then
						ora.Sort = "FinancialYearFrom ASC, FinancialYearTo ASC, RegDate ASC"
						ora.MoveFirst()
						Do While Not ora.EOF
							'Existing row filter + data transfered in past and current year
							Dim financialYearToLine As New DateTime
							' FinancialYearTo can be NULL because of the LEFT JOIN.
							' financialYearToLine then stays at the default DateTime, and that
							' value is passed to the export.
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then financialYearToLine = VB.CDate(ora.Fields("FinancialYearTo").Value)

							' An export runs only when this row's FinancialYearFrom differs
							' from the previous row's, and either t_dato is still empty or
							' FinancialYearTo differs too. CDate("00:00:00") is the default
							' DateTime, which t_dato holds before the first row and after a
							' row with NULL FinancialYearTo.
							If CBool(DateDiff(DateInterval.Day, f_dato, VB.CDate(ora.Fields("FinancialYearFrom").Value))) And _
							(VB.CDate(t_dato) = VB.CDate("00:00:00") Or (VB.CDate(t_dato) <> VB.CDate("00:00:00") And DateDiff(DateInterval.Day, t_dato, financialYearToLine))) Then
								If IsBellaren() Then
									ExtractFormat = ExternalServiceTypeID.Bellaren_20
								ElseIf ProgRegn11() Then
									ExtractFormat = ExternalServiceTypeID.CM_Connect_ECO
								Else
									ExtractFormat = ExternalServiceTypeID.XML_BAS
								End If

								Dim clinicNo As Integer = -1
								' TryParse sets clinicNo to 0 when ClinicNo is not an integer,
								' so the -1 above does not reach the call in that case.
								Int32.TryParse(_opusGlobal.ActiveBusiness.ClinicNo, clinicNo)

								ExtractBarTekst = ""
								sieResult = _opusGlobal.MainWebService.WriteSIETransactionFile(
									pubCID, VB.CDate(ora.Fields("FinancialYearFrom").Value), financialYearToLine, True, False, True, clinicNo,
									_opusGlobal.ActiveUser.FullName, _opusGlobal.ActiveUser.PersonalIdentityNumber, ExtractFormat, ExtractBarTekst)

								Dim logBarTekst As String = ""
								Dim displayMessageOnSuccess As String = ""
								Dim displayMessageOnWarning As String = ""

								' Unlike the ProgRegn10 branch, a failed year does not stop
								' the loop. Each year's result is reported and the next year
								' is still tried.
								Select Case sieResult
									Case -1000
										If GlbUseKasseDagbok Then
											displayMessageOnWarning = "Det finns inga linjer i kassadagbok att överföra till driftsregnskap." & vbNewLine & "Gör först en överföring till kassadagbok."
										Else
											displayMessageOnWarning = LoadResString(3358)
										End If
									Case -1001
										logBarTekst = "Det er ikke angitt mappe for lagring av eksportfilen"
									Case -1002
										logBarTekst = "Kan ikke opprette ID til filen"
									Case -1003
										logBarTekst = "Feil ved skriving av XML-fil til disken"
									Case -1004
										logBarTekst = "Kan ikke hente filnavn"
									Case -1005
										logBarTekst = "Feil ved lesing for eksport"
									Case -1006
										logBarTekst = "Feil ved oppdatering av Exported_ID"
									Case -1007
										logBarTekst = "Feil ved lesing for å hente neste FileNo i FileEcoExport"
									Case -1008
										logBarTekst = "Feil ved oppdatering av FileEcoExport"
									Case -1009
										logBarTekst = "Brukeren har avbrutt operasjonen"
									Case -1010
										displayMessageOnWarning = "Omsättningsrapporten är skapad och kan ha skickats, vänligen kontrollera detta med Praktikertjänst. Om rapporten inte är överförd till Praktikertjänst, använd 'Historik' knappen för att skicka rapporten på nytt."
									Case -1020
										logBarTekst = "Cannot retrieve the external service data"
									Case -1
										displayMessageOnSuccess = "Omsetningsrapport/kasse er opprettet men ikke overført."
									Case 0
										If Not String.IsNullOrWhiteSpace(ExtractBarTekst) Then
											displayMessageOnWarning = ExtractBarTekst
										Else
											displayMessageOnSuccess = "Omsetningsrapport/kasse er overført."
										End If
									Case Else
										logBarTekst = "Fel " & CStr(sieResult)
								End Select

								' Each Select branch fills exactly one of the three texts.
								' Errors are logged first, then success, and anything else is
								' shown as a warning.
								If Not String.IsNullOrEmpty(logBarTekst) Then
									DisplayOrLogExportMessage(logBarTekst, False, True)
								ElseIf Not String.IsNullOrEmpty(displayMessageOnSuccess) Then
									DisplayOrLogExportMessage(displayMessageOnSuccess, False, False)
								Else
									DisplayOrLogExportMessage(displayMessageOnWarning, True, False)

								End If

							End If

							f_dato = VB.CDate(ora.Fields("FinancialYearFrom").Value)
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then
								t_dato = VB.CDate(ora.Fields("FinancialYearTo").Value)
							Else
								t_dato = New DateTime()
							End If
							ora.MoveNext()
						Loop
					End If

					ora.Close()
					ora = Nothing
					MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
					Exit Sub
				ElseIf ProgRegn9() Then
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

					lngOvfId = MainOpus.HentSisteOvfID()
					pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, lngOvfId)

					If pasientFakturert Then
						bTransactionStarted = False
						CreateTrans = True
						AdoConExp = New ADODB.Connection
						AdoConExp.ConnectionString = AdoCon.ConnectionString
						AdoConExp.CommandTimeout = _adoCommandTimeout
						AdoConExp.Open()
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True
						Dim ok As Boolean = False
						FornyOvfFil = False
						WriteLine = True
						HentedeKonto = 0

						lf = 0
						ExtCondi = 0
						espaDate = Nothing
						ExportDate = Nothing

						Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

						x = HentData(ok, FornyOvfFil, WriteLine, lngOvfId, HentedeKonto, lf, espaDate, ExportDate, selInvoicesWithPaymentsInPast, ExtCondi, False, False)
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

						If x = -1 Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							On Error Resume Next
							' The rollback and RollbackExport both run only when the
							' transaction was started. On Error Resume Next above keeps a
							' failing rollback from re-entering ErrHandler.
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							Exit Sub
						End If
						WriteLine = False
						Utskrift(WriteLine)

						If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							Exit Sub
						End If

						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

					Else
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
						UserMessage.ShowWarning(Me, LoadResString(3358))
						Exit Sub
					End If
				ElseIf ProgRegn1() Then
					Dim omTxtLine7, omTxtLine14 As String
					Dim ecofatTxtLine7, ecofatTxtLine8, ecofatTxtLine9 As String
					Dim ecofatTxtLine14, ecofatTxtLine16, ecofatTxtLine17 As String
					Dim ecofatTxtLine20, ecofatTxtLine21 As String

					chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Checked
					' Dir returns "" only when the file is missing. A new transfer file is
					' written only after the previous one is gone.
					If Dir(sisteOvfTxt) <> "" Then
						UserMessage.ShowError(Me, LoadResString(3353) & Chr(10) & LoadResString(3354))
						Exit Sub
					End If

					OvfID = MainOpus.HentSisteOvfID()
					Dim ok As Boolean = False
					WriteLine = False
					FornyOvfFil = True
					' The new transfer ID is one past the last stored one.
					lngOvfId = OvfID + 1
					lf = 0
					ExtCondi = 0
					espaDate = Nothing
					ExportDate = Nothing
					Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

					x = HentData(ok, WriteLine, FornyOvfFil, lngOvfId, lf, ExtCondi, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)

					If x = -1 Then Exit Sub

					omTxtLine7 = VB6.Format(SS.Columns(4).FooterText, "####0.00")
					ecofatTxtLine7 = VB6.Format(SS.Columns(6).FooterText, "####0.00")
					ecofatTxtLine14 = VB6.Format(SS.Columns(7).FooterText, "####0.00")
					omTxtLine14 = VB6.Format(SS.Columns(9).FooterText, "####0.00")
					ecofatTxtLine16 = VB6.Format(SS.Columns(10).FooterText, "####0.00")
					ecofatTxtLine17 = VB6.Format(SS.Columns(11).FooterText, "####0.00")
					ecofatTxtLine20 = VB6.Format(SS.Columns(12).FooterText, "####0.00")
					ecofatTxtLine21 = VB6.Format(SS.Columns(13).FooterText, "####0.00")
					ecofatTxtLine8 = VB6.Format(SS.Columns(14).FooterText, "####0.00")
					ecofatTxtLine9 = VB6.Format(SS.Columns(15).FooterText, "####0.00")

					FileOpen(1, sisteOvfTxt, OpenMode.Output)

					' Fixed width 8.2: eight zeros are prepended, the last 11 characters kept,
					' and characters 1–8 and 10–11 joined with ".". Position 9 holds the
					' culture's decimal separator, so a comma becomes a point. Example:
					' "1234.50" gives "000000001234.50", then "00001234.50", then
					' "00001234.50". Integer digits beyond eight are cut from the left.
					ecofatTxtLine7 = VB.Mid(VB.Right("00000000" & ecofatTxtLine7, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine7, 11), 10, 2)
					ecofatTxtLine16 = VB.Mid(VB.Right("00000000" & ecofatTxtLine16, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine16, 11), 10, 2)
					ecofatTxtLine17 = VB.Mid(VB.Right("00000000" & ecofatTxtLine17, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine17, 11), 10, 2)
					ecofatTxtLine14 = VB.Mid(VB.Right("00000000" & ecofatTxtLine14, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine14, 11), 10, 2)
					omTxtLine14 = VB.Mid(VB.Right("00000000" & omTxtLine14, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & omTxtLine14, 11), 10, 2)
					omTxtLine7 = VB.Mid(VB.Right("00000000" & omTxtLine7, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & omTxtLine7, 11), 10, 2)
					ecofatTxtLine20 = VB.Mid(VB.Right("00000000" & ecofatTxtLine20, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine20, 11), 10, 2)
					ecofatTxtLine21 = VB.Mid(VB.Right("00000000" & ecofatTxtLine21, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine21, 11), 10, 2)

					If (objNet.Utg1 = 2) And (objNet.Utg2 = 0) Then
						ecofatTxtLine8 = VB.Mid(VB.Right("00000000" & ecofatTxtLine8, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine8, 11), 10, 2)
						ecofatTxtLine9 = VB.Mid(VB.Right("00000000" & ecofatTxtLine9, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine9, 11), 10, 2)
					End If

					PrintLine(1, "01010 " & ecofatTxtLine7)
					PrintLine(1, "01030 " & ecofatTxtLine16)
					PrintLine(1, "01032 " & ecofatTxtLine14)
					PrintLine(1, "01070 " & ecofatTxtLine17)
					PrintLine(1, "01210 " & omTxtLine14)
					PrintLine(1, "03100 " & omTxtLine7)
					PrintLine(1, "08072 " & ecofatTxtLine20)
					PrintLine(1, "07890 " & ecofatTxtLine21)

					If (objNet.Utg1 = 2) And (objNet.Utg2 = 0) Then
						PrintLine(1, "03101 " & ecofatTxtLine9)
						PrintLine(1, "03102 " & ecofatTxtLine8)
					End If

					FileClose(1)

					FornyOvfFil = False
					Utskrift(FornyOvfFil)
				ElseIf ProgRegn2() Then
					OvfID = MainOpus.HentSisteOvfID()
					pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, OvfID)

					If pasientFakturert Then
						Micro80 = True
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True
						cboDato_0.Value = forsteDato
						cboDato_1.Value = sisteDato
						Dim ok As Boolean = False
						FornyOvfFil = False
						WriteLine = True
						lf = 0
						ExtCondi = 0
						espaDate = Nothing
						ExportDate = Nothing
						Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

						x = HentData(ok, FornyOvfFil, WriteLine, OvfID, lf, ExtCondi, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)
						If x = -1 Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							Exit Sub
						End If
						WriteLine = False
						Utskrift(WriteLine)

						If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							Exit Sub
						End If
					Else
						UserMessage.ShowWarning(Me, LoadResString(3358))
						Exit Sub
					End If
				ElseIf ProgRegn3() Then
				ElseIf IsEconomyTypeSie() Then
					Dim UntransferedData As New List(Of Integer)
					Dim EcoExportItemIDs As New List(Of Integer)

					Dim unitransferedPayments As DataSet = GetUntransferedBankPaymentsFromPreviousYear(accountsForPresident.FinancialYearFrom)
					Dim prevYearWithoutDate As Date? = Nothing
					Dim insuranceCompaniesName As String = Nothing

					If unitransferedPayments.Tables(0).Rows.Count > 0 Then
						' Rows without RefDato are ignored, and the ascending sort makes First
						' the earliest payment date.
						Dim accountsWithRefDate = unitransferedPayments.Tables(0).Select("RefDato IS NOT NULL", "RefDato ASC")
						If accountsWithRefDate.Count > 0 Then
							prevYearWithoutDate = accountsWithRefDate.First.Field(Of DateTime)("RefDato")
							insuranceCompaniesName = GetPatientDetailsForUntransferedPayments(accountsWithRefDate)
						End If
					End If

					If GlbUseKasseDagbok And _useKassadagbok Then
						Dim rez As Integer = OpenEvlevan(True, True)
						If rez = 0 Then Exit Sub

						If unitransferedPayments.Tables(0).Rows.Count > 0 Then
							UntransferedData = PrepareSIE(insuranceCompaniesName)
						End If

					End If

					EcoExportItemIDs = GetEcoExportRecords(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)

					If EcoExportItemIDs.Count > 0 Then
						' lastEcoExportID is set only when exactly one item is pending,
						' otherwise it stays 0.
						If EcoExportItemIDs.Count = 1 Then lastEcoExportID = EcoExportItemIDs.First
						If IsKassaDagbokUpdatedToday() Then
							If EcoExportItemIDs.Count > 0 Then
								CheckDate = 1 'transactions exists for today
							Else
								CheckDate = 0
							End If
						ElseIf GlbUseKasseDagbok AndAlso _useKassadagbok Then
							CheckDate = 2 'transactions not exist for today
						End If

						' When prevYearWithoutDate or the stored start is Nothing, the lifted
						' comparison is Nothing, the If does not run, and the start is left
						' unchanged. Otherwise the start moves back to the earliest
						' untransferred bank payment.
						If prevYearWithoutDate < lastReportTransferedFinancialYearFrom Then
							lastReportTransferedFinancialYearFrom = prevYearWithoutDate
						End If

						CreateFlag = True 'create new file
					End If

					'Temporary measure until we have decided how we want to solve the problem this check is preventing.
					If Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Kassadagbok_, OPUS.Main.Permission.Read) And OPUS.Global.OpusGlobal.Instance.App.MinorType <> OPUS.Main.MinorApplicationType.DentalOffice Then
						If CheckDate = 2 Then
							CheckDate = 0
						End If
					End If

					If CheckDate = 1 Then
						CreateFlag = True 'send from kasadagbok
					ElseIf CheckDate = 2 Then
						If IsAutomaticEcoExport Then
							' Pending items are removed before aborting only when PrepareSIE
							' returned rows in this run and items exist.
							If UntransferedData.Count > 0 AndAlso EcoExportItemIDs.Count > 0 Then
								RemoveUnfinishedExport(EcoExportItemIDs)
							End If
							DisplayOrLogExportMessage("Det är inte gjord någon överföring till kassadagbok i dag. Export till Sie avbryts.", False, False)
							Exit Sub
						ElseIf UserMessage.ShowWarningQuestion("Det är inte gjord någon överföring till kassadagbok i dag. Vill du avbryta för att överföra till kassadagboken först?") = Windows.Forms.DialogResult.Yes Then
							If UntransferedData.Count > 0 AndAlso EcoExportItemIDs.Count > 0 Then
								RemoveUnfinishedExport(EcoExportItemIDs)
							End If
							' After the user aborts, the economy module is offered only when
							' the next financial period has records.
							If Not HasRecordsNextFinancialPeriod(accountsForPresident) Then
								Exit Sub
							End If

							If UserMessage.ShowWarningQuestion(ProjectResources.frmOmsent_Message_NothingToTransfer) = Windows.Forms.DialogResult.Yes Then
								Svensk.StartaEkonomiModul(2, False)
							End If
							Exit Sub
						Else
							CreateFlag = True 'create new file
						End If
					Else
						' Outside DentalOffice and without the cash diary, the SIE data is
						' prepared here. The run ends silently when that yields no items.
						If OPUS.Global.OpusGlobal.Instance.App.MinorType <> OPUS.Main.MinorApplicationType.DentalOffice And Not (GlbUseKasseDagbok And _useKassadagbok) Then
							UntransferedData = PrepareSIE(insuranceCompaniesName)
							EcoExportItemIDs = GetEcoExportRecords(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)
							If EcoExportItemIDs.Count > 0 Then
								CreateFlag = True
								If EcoExportItemIDs.Count = 1 Then lastEcoExportID = EcoExportItemIDs.First
								If prevYearWithoutDate < lastReportTransferedFinancialYearFrom Then
									lastReportTransferedFinancialYearFrom = prevYearWithoutDate
								End If

							End If
							If Not CreateFlag Then Exit Sub
						Else
							If Not CreateFlag Then
								DisplayOrLogExportMessage(LoadResString(3358), True, False)
								Exit Sub
							End If
						End If
					End If

					If CreateFlag Then

						GetDataForSIE(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)
						' GetDataForSIE leaves _isAuthenticated False when authentication
						' fails. The flag is reset after each export below.
						If Not _isAuthenticated Then
							Exit Sub
						End If
						If hasCostCenterFromSieAnalys1 Then
							If Not HasExtendedSieCostCenters() Then
								Exit Sub
							End If
						End If

						bTransactionStarted = False
						CreateTrans = True
						AdoConExp = New ADODB.Connection
						AdoConExp.ConnectionString = AdoCon.ConnectionString
						AdoConExp.CommandTimeout = _adoCommandTimeout
						AdoConExp.Open()
						President = True
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True

						If Not IsEconomyTypeSie() Then
							chkEjRefDato.Checked = True
						End If
						accountsForPresident = New clsAccounts
						accountsForPresident.GetByAccountingID(pubCID)
						forsteDato = accountsForPresident.FinancialYearFrom
						sisteDato = accountsForPresident.FinancialYearTo

						' The flag is set before BeginTrans so the failure paths below know a
						' rollback is due.
						bTransactionStarted = True
						AdoConExp.BeginTrans()

						x = CreateEconomyFile(bTransactionStarted, UntransferedData, forsteDato, sisteDato, country, lastEcoExportID)

						If x < 0 Then
							On Error Resume Next
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							' These deletes run through DatabaseFactory, not AdoConExp, so the
							' rollback above does not cover them. Items are deleted before
							' their EcoExport row.
							OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExportItem WHERE EcoExport_ID = " & lngEcoExportID)
							OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExport WHERE EcoExportID = " & lngEcoExportID)
							DisplayOrLogExportMessage(LoadResString(3357), False, False)
							Exit Sub
						End If

						If Not checkTransactionIsOk Then
							On Error Resume Next
							' In a single-line If, every colon-separated statement belongs to
							' the Then. Clearing the flag keeps the later rollback paths away
							' from committed work.
							If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport() : bTransactionStarted = False
							Dim exportFileMessage As String = "Filen är skapad"
							If _dummyEcoExportFileCreated AndAlso Not IsAutomaticEcoExport Then
								exportFileMessage = LoadResString(10100)
							End If
							DisplayOrLogExportMessage(exportFileMessage, False, False)

							PrintKassaDagbokReceipt(EcoExportItemIDs)
						End If
						_isAuthenticated = False
					End If

					' Reset for the next run, so the "dummy file" message is not shown again.
					_dummyEcoExportFileCreated = False
					accountsForPresident = Nothing

				Else
					If (IsEconomyTypePresident() And Not differentYearThanLastTransfer) Or ProgRegn5() Then
						If ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then
							' ProgRegn5 without sales-report access needs a responsibility
							' number of exactly four characters.
							If OPUS.Global.OpusGlobal.Instance.ActiveBusiness.ResponsibilityNo.Length <> 4 Then
								MsgBox("Det saknas ett ansvarsnummer på företagets registerkort.", MsgBoxStyle.Exclamation)
								Exit Sub
							End If
						End If

						OvfID = MainOpus.HentSisteOvfID()
						pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, OvfID)

						If pasientFakturert Then
							bTransactionStarted = False
							CreateTrans = True
							AdoConExp = New ADODB.Connection
							AdoConExp.ConnectionString = AdoCon.ConnectionString
							AdoConExp.CommandTimeout = _adoCommandTimeout
							AdoConExp.Open()
							President = True
							chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
							chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
							chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
							chkVisNavn.Enabled = False
							FellesOpt.Checked = True
							Dim ok As Boolean = False
							WriteLine = False
							FornyOvfFil = True

							lf = 0
							ExtCondi = 0
							espaDate = Nothing
							ExportDate = Nothing
							Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing
							x = HentData(ok, WriteLine, FornyOvfFil, OvfID, lngOvfId, lf, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)

							If x = -1 Then
								UserMessage.ShowInformation(Me, LoadResString(3357))
								On Error Resume Next
								If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
								Exit Sub
							End If

							If Not checkTransactionIsOk Then
								FornyOvfFil = False
								Utskrift(FornyOvfFil)
							End If

							If ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then
								' Any CreateDevis result other than 1 rolls back the transfer.
								If CreateDevis(lngOvfId, Now) <> 1 Then
									UserMessage.ShowInformation(Me, LoadResString(3357))

									If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
									Exit Sub
								End If
							End If

							If Not checkTransactionIsOk Then
								If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
									UserMessage.ShowInformation(Me, LoadResString(3357))

									' Both nested single-line Ifs guard the rollback and
									' RollbackExport together.
									If President Then If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
									Exit Sub
								Else
									GoTo TransferWasOK
								End If
							Else
								GoTo TransferWasOK
							End If
						Else
							UserMessage.ShowWarning(Me, LoadResString(3358))
							Exit Sub
						End If
					ElseIf objNet.REGNSKAP = 7 Then
						x = TransferGalbemex()
					End If
				End If

' A positive x means success. For ProgRegn1 and ProgRegn5 it is also stored as the last transfer
' ID. For ProgRegn9 it is the highest Journal ID stamped with lngEcoExportID. A value of 0 or less
' rolls back and reports an error.
TransferWasOK:

				If x > 0 Then
					If ProgRegn1() Or ProgRegn5() Then MainOpus.SettSisteOvfID(x)
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
					DisplayOrLogExportMessage(LoadResString(3359), False, False)
				Else
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
					Err.Clear()
					' Cleanup continues past errors so the connection is always closed and the
					' flags reset.
					On Error Resume Next
					If CreateTrans Then
						If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
						AdoConExp.Close()
						AdoConExp = Nothing
					End If

					bTransactionStarted = False
					President = False
					UserMessage.ShowWarning(Me, "Ett fel uppstod!" & vbCrLf & LoadResString(3357))
					Exit Sub
				End If

				If ProgRegn9() Then
					' The Journal update runs only when a transaction was started, after the
					' commit and outside it. Only status 'U' rows of this company that are not
					' yet exported and have ID up to x are marked.
					If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport() : AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = " & "'" & "U" & "'" & " AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID <= " & x)
				ElseIf IsEconomyTypeSie() Then

					If OpusLang <> 1 AndAlso Not IsAutomaticEcoExport Then
						StartaSieProgram()
					End If

				ElseIf President Then
					If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport()
					If ProgRegn5() Then
						If OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then Svensk.StartaEkonomiModul(2, False)
					Else
						Svensk.StartaEkonomiModul(2, False)
					End If
				End If

				MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
			End If
		Else
			UserMessage.ShowWarning(Me, LoadResString(3360))
			SettOvfFil()
		End If

		' President is also set in the SIE branch, so that export's connection is closed here
		' too.
		If ProgRegn9() Or President Then
			If CreateTrans Then
				AdoConExp.Close()
				AdoConExp = Nothing
			End If
			bTransactionStarted = False
			President = False
		End If

		' After an SIE export, the user is warned when unexported Journal rows dated after the
		' financial year remain.
		If IsEconomyTypeSie() Then
			accountsAfterTransfer = New clsAccounts
			accountsAfterTransfer.GetByAccountingID(pubCID)
			rsJournal = New ADODB.Recordset
			' The "23:59:59" time keeps rows dated on the last day of the financial year out
			' of the count.
			journalSql = "SELECT ID FROM Journal WHERE EcoExport_ID = 0 AND RID = " & pubCID & " AND Journal.Dato > " & DataKonv.sqlDato(accountsAfterTransfer.FinancialYearTo, False, "23:59:59") & " ORDER BY ID"
			rsJournal.Open(journalSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rsJournal.EOF Then
				DisplayOrLogExportMessage("Det finns mer data efter innevarande räkenskapsår." & vbCrLf & "Kontrollera inställningar för räkenskapsår via knappen med skiftnyckelsymbol.", False, False)
			End If
			rsJournal.Close()
			rsJournal = Nothing
			accountsAfterTransfer = Nothing
		End If

		Exit Sub

ErrHandler:
		ErrMod.VisErr("OverførPB")
		' Only an open recordset is closed; State 0 is closed.
		If ora IsNot Nothing AndAlso ora.State <> 0 Then
			ora.Close()
			ora = Nothing
		End If

		' A rollback on error happens only for ProgRegn9 or when OpusLang is 1.
		If ProgRegn9() Or OpusLang = 1 Then
			Err.Clear()
			On Error Resume Next
			If CreateTrans Then
				If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
				AdoConExp.Close()
				AdoConExp = Nothing
			End If

			bTransactionStarted = False
			President = False
		End If
	End Sub
    ' From frmOmsetn.9.vb: TransSIE waits: HentData is not declared. It may be inaccessible due to its protection level.
	''' <summary>
	''' lngLastID is returned to the caller, taken from the first-file or second-file counter. The
	''' return value is the row count from HentData.
	''' </summary>
	Private Function TransSIE(ByRef overforingsID As Integer, ByRef lngLastID As Integer, ByRef dtmStartDate As Date, ByRef dtmEndDate As Date, Optional bSecondFile As Boolean = False) As Integer
        Dim intAnt As Integer
        Dim lTopJID As Integer

        If Not bSecondFile Then
            lngLastID = HentSisteOvfID()
        Else
            lngLastID = HentSisteOvfIDSecondFile()
        End If


        ' Need to find as highest JID number to get all preceding journals
        Dim accounts As New clsAccounts
        accounts.GetByAccountingID(pubCID)
        Dim adoRsMax As ADODB.Recordset = New ADODB.Recordset
        ' The highest journal ID dated on or after dtmStartDate bounds the fetch. It stays 0 when
        ' no such journal exists.
        Dim strSQLMax As String = "SELECT ID FROM Journal WHERE RID = " & pubCID _
                   & " AND Journal.Dato >= " & sqlDato(dtmStartDate, False, "00:00:00") & " ORDER BY ID"
        adoRsMax.Open(strSQLMax, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not adoRsMax.EOF Then
            adoRsMax.MoveLast()
            lTopJID = adoRsMax.Fields("ID").Value
        End If
        adoRsMax.Close()
        adoRsMax = Nothing
        intAnt = HentData(False, True, True, lngLastID, overforingsID, lTopJID, dtmStartDate, dtmEndDate, Nothing, 0, False, False)

        TransSIE = intAnt
    End Function
    ' From frmOmsetn.9.vb: SetPermissions waits: entEmployee is not a member of Entity.
	Private Sub SetPermissions()
		Try
			PermissionProvider.SetState(VelgPB, True)
			' The selected scope decides the entity checked for VelgPB. R is granted only when the
			' active user is connected to that employee, business or enterprise. Otherwise the
			' button falls back to R_E_Own.
			If EgetOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entEmployee)
                If OPUS.Global.OPUSPermission.IsActiveEmployeeConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
            ElseIf FellesOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entBusiness)
                If OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
			ElseIf KlinikkOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entEnterprise)
                If OPUS.Global.OPUSPermission.IsActiveEnterpriseConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
			End If
			
			PermissionProvider.SetEntity(cmdEvlevan, Main.Entity.entEcoExportTemp)
			PermissionProvider.SetPermission(cmdEvlevan, Main.Permission.W)
			PermissionProvider.SetState(cmdEvlevan, True)
			
			PermissionProvider.SetEntity(OverførPB, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(OverførPB, Main.Permission.R)
			PermissionProvider.SetState(OverførPB, True)
			
			PermissionProvider.SetEntity(cmdHistorik, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(cmdHistorik, Main.Permission.R)
			PermissionProvider.SetState(cmdHistorik, True)
			
			PermissionProvider.SetEntity(btnAgresso, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(btnAgresso, Main.Permission.R)
			PermissionProvider.SetState(btnAgresso, True)
			
			PermissionProvider.SetEntity(cmdSettings, Main.Entity.entFunctionSettings)
			PermissionProvider.SetPermission(cmdSettings, Main.Permission.X)
			PermissionProvider.SetState(cmdSettings, True)
			
			' Must run after every SetEntity, SetPermission and SetState call above.
			PermissionProvider.ApplyPermissions()
		Catch ex As Exception
			HandleError(ex)
		End Try
	End Sub
    ' From frmOmsetn.9.vb: VelgPB_Click waits: HentData is not declared. It may be inaccessible due to its protection level.
    Private Sub VelgPB_Click(eventSender As Object, eventArgs As EventArgs) Handles VelgPB.Click

        HentData(False, False, False, 0, 0, 0, Nothing, Nothing, Nothing, 0, False, False)
        ' Cleared after every fetch.
        _isAuthenticated = False
    End Sub
    ' From frmOmsetn.9.vb: StartaSieProgram waits: SieProgram is not a member of SettingType.
    Private Sub StartaSieProgram()

        Dim progName As String = _opusSetting.GetSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, Main.SettingType.SieProgram)

		' Errors from reading the setting above are not caught by this handler. Only the Shell
		' start is.
		On Error GoTo ErrorHandler

		' An empty program setting means no SIE program is configured, so nothing starts and no
		' message appears.
		If progName.Length <= 0 Then Return

		Shell(progName, AppWinStyle.NormalFocus)

		Return
ErrorHandler: 
		UI.General.UserMessage.ShowError(Me, UpgradeSupport.LoadResString(2454))
	End Sub
    ' From frmOmsetn.9.vb: PrintKassaDagbokReceipt waits: Posts is not a member of PrintType.
    Private Sub PrintKassaDagbokReceipt(ecoExportIDs As List(Of Integer))

		' 130930 ny utskrift för kasseapparat utifrån hvilke data som finns i dataset
		' samt som ski komma att ligge i to_dagbok vid godkjenning i übersikt paa dagbok + kassa
		' Denna utskrift är knytta till to_dagbok_dagsrapport och skal bara utföras om funktionen er vald, och
		' helst ikke vid automatisk export   7.0.84
        If (Not IsAutomaticEcoExport) AndAlso (GlbUseKasseDagbok And _useKassadagbok And Not _dummyEcoExportFileCreated) Then
            Dim rptTOKassaDagbok As rptTOKassaDagbokReciept = New rptTOKassaDagbokReciept(ecoExportIDs)

            Dim dsData As DataSet = New DataSet()

            dsData = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(rptTOKassaDagbok.SQLQuery, Nothing, Nothing, Nothing, 30, CommandType.Text)
            ' An empty result prints nothing, but the report is still disposed.
            If dsData.Tables(0).Rows.Count > 0 Then
		        UI.General.PrintUI.PrintReport(rptTOKassaDagbok, UI.General.PrintType.Posts)
            End If

            rptTOKassaDagbok.Dispose()
            rptTOKassaDagbok = Nothing

        End If

    End Sub
    ' From frmOmsetn.frm.vb: FilterGridForAgressoExport waits: Agresso is not a member of MinorApplicationType.
    ''' <summary>
    ''' Hides every row whose shown amount columns are all zero. The leading columns and
    ''' EcoExport_ID are left out because they are never amounts. It reads visibility from split
    ''' 1, so it must run after IniSpread1.
    ''' </summary>
    Private Sub FilterGridForAgressoExport()
        If OpusGlobal.Instance.IsKI AndAlso IsEconomyTypeSie() AndAlso OpusGlobal.Instance.App.MinorType = Opus.Main.MinorApplicationType.Agresso Then
            Dim stringFilter = ""
            Dim agressoGridColumns = New List(Of String)
            agressoGridColumns.Add(SS.Columns(1).DataField)
            agressoGridColumns.Add(SS.Columns(2).DataField)
            agressoGridColumns.Add(SS.Columns(3).DataField)
            agressoGridColumns.Add(SS.Columns(0).DataField)
            agressoGridColumns.Add(SS.Columns(37).DataField)
            For Each column In SS.Splits(1).DisplayColumns
                If column.Visible AndAlso Not (agressoGridColumns.Contains(column.DataColumn.DataField)) Then
                    ' The conditions are joined with OR, so a row stays if any visible amount
                    ' is non-zero. If no column qualifies, the filter stays empty and all rows
                    ' show.
                    If Not String.IsNullOrEmpty(stringFilter) Then
                        stringFilter += " OR "
                    End If
                    stringFilter += String.Format("([{0}] <> 0)", column.DataColumn.DataField)
                End If
            Next
            arrGrid.DataTable.DefaultView.RowFilter = stringFilter
        End If
    End Sub
    ' From frmOmsetn.vb: cmdHistorik_Click waits: Type frmOverfor is not defined.
    Private Sub cmdHistorik_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdHistorik.Click
        Dim FraDato As DateTime
        Dim TilDato As DateTime

        Try
            ' The dialog must close before the checks below, because frmOverfor fills
            ' msOverforingsId through formOmsetn.
            Dim newEcoExport As New frmOverfor
            With newEcoExport
                .formOmsetn = Me
                .ShowDialog(Me)
            End With

            ' These setups export from frmOverfor itself, so nothing more is done here.
            If ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren() Then
                'Egen metode for eksport av Klinikk fra kontroll til dbist. Se frmOverfor
            ElseIf ProgRegn9() Then
                NExportHistory(FraDato, TilDato)
            Else
                If ProgRegn5() Then
                    SwedishHistory(FraDato, TilDato)
                Else
                    ' An empty id means no earlier transfer was picked, and the form is left
                    ' unchanged.
                    If msOverforingsId = "" Then Exit Sub

                    ' Checking per day here also runs chkVisDag_CheckStateChanged, which clears
                    ' and locks the name option.
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkVisNavn.Enabled = False
                    FellesOpt.Checked = True

                    ' A reopened transfer shows only column 2 in the first split, captioned with
                    ' resource 9.
                    SS.Splits(0).DisplayColumns(0).Visible = False
                    SS.Splits(0).DisplayColumns(1).Visible = False
                    SS.Splits(0).DisplayColumns(2).Visible = True

                    SS.Columns(2).Caption = LoadResString(9)
                    ' The first split is just wide enough for column 2 plus a margin of 35, and
                    ' the second split takes the rest of the grid width.
                    SS.Splits(0).SplitSize = SS.Splits(0).DisplayColumns(2).Width + 35
                    SS.Splits(1).SplitSize = CInt(VB6.PixelsToTwipsX(SS.Width) - SS.Splits(0).SplitSize)

                    SS.Splits(0).DisplayColumns(3).Visible = False

                    ' The transfer's dates are loaded into the pickers last. Setting the end date
                    ' also fires cboDato_Change, which checks chkTOM again.
                    cboDato_0.Value = FraDato
                    cboDato_1.Value = TilDato
                End If
            End If

        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub
    ' From frmOmsetn.vb: SetcboKlinikk waits: ALLE is not declared. It may be inaccessible due to its protection level.
    Private Sub SetcboKlinikk()
        ' Any failure below, including the query, is skipped silently and leaves the list as far
        ' as it got.
        On Error Resume Next
        Dim InxN As Integer
        Dim RS As ADODB.Recordset

        RS = New ADODB.Recordset

        RS.Open("Select * From Klinik Where Avdeling <> 0 Order By Navn", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        cboKlinikk.Items.Clear()
        ' The two fixed entries always take indexes 0 and 1, before any clinic rows.
        InxN = cboKlinikk.Items.Add(CStr(LoadResString(3301)))
        VB6.SetItemData(cboKlinikk, InxN, ALLE)
        InxN = cboKlinikk.Items.Add(CStr(LoadResString(3302)))
        VB6.SetItemData(cboKlinikk, InxN, 1)

        If Not RS.EOF Then
            Do While Not RS.EOF
                cboKlinikk.Items.Add(New VB6.ListBoxItem(RS("Navn").Value, CInt(RS("KlinikkID").Value)))
                RS.MoveNext()
            Loop

            ' With no clinic rows nothing is selected, not even the "all" entry.
            cboKlinikk.SelectedIndex = 0
        End If

        RS.Close()
        RS = Nothing
    End Sub
    ' From frmOmsetn.vb: M80ConvNumber waits: Public Overloads ReadOnly Property Right As Integer has no parameters and its return type cannot be indexed.
    ''' <summary>
    ''' Formats to two decimals, then rebuilds the string with "." as the separator whatever the
    ''' locale uses, e.g. 1234.5 becomes "1234.50" even where Format gives "1234,50". Sum is ByRef,
    ''' so the caller's string is replaced by the formatted value.
    ''' </summary>
    Private Function M80ConvNumber(ByRef Sum As String) As Object
        Dim Tmp As String
        Dim RestBel As String

        Sum = VB6.Format(Sum, "###0.00")

        ' Format always yields at least "0.00", so there are always three characters to strip
        ' before the decimals.
        Tmp = Right(Sum, 2)
        RestBel = Mid(Sum, 1, Len(Sum) - 3) & "." & Tmp

        M80ConvNumber = RestBel
    End Function
    ' From frmOmsetn.vb: New waits: BILLING is not a member of Entity.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translate and SetPermissions work on the controls, so they must run after
        ' InitializeComponent.
        Translate()
        SetPermissions()

        economyController = New EconomyController
        economyController.HasPermissionSearchMasterLicense = OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.BILLING, OPUS.Main.Permission.SEARCH_MASTER_LICENSE)

        Dim specialCountySetting As New OpusSetting(False)
        specialCounty = CInt(specialCountySetting.GetSetting(8600, 1, OPUS.Main.SettingType.SYSTEM))
        economyController.SpecialCounty = specialCounty

        ' This runs last because it may hide cmdEvlevan, which must already exist.
        GetKassadagbokSetting()
    End Sub
    ' From frmOmsetn.12.vb: FellesOpt_CheckedChanged waits: SetPermissions is not declared. It may be inaccessible due to its protection level.
    Private Sub FellesOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FellesOpt.CheckedChanged

        If Not FellesOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    ' From frmOmsetn.12.vb: EgetOpt_CheckedChanged waits: SetPermissions is not declared. It may be inaccessible due to its protection level.
    Private Sub EgetOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EgetOpt.CheckedChanged

        If Not EgetOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    ' From frmOmsetn.12.vb: SS_Resize waits: ResizeKolonner is not declared. It may be inaccessible due to its protection level.
    Private Sub SS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SS.Resize
        If Not _IsInitialized Then Exit Sub
        ResizeKolonner(False, False)
    End Sub
    ' From frmOmsetn.13.vb: KlinikkOpt_CheckedChanged waits: SetPermissions is not declared. It may be inaccessible due to its protection level.
    Private Sub KlinikkOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KlinikkOpt.CheckedChanged

        ' This only reacts when the option becomes checked, not when it is cleared.
        If KlinikkOpt.Checked = True Then
            SetPermissions()
        End If
    End Sub
    ' From frmOmsetn.15.vb: PerformAgressoExport waits: Too many arguments to Private Sub PerformAgressoExport(idOfLastExportedJournalRow As Integer, idOfFirstJournalRowToExport As Integer, idOfLastJournalRowToExport As Integer, startDate As Date, endDate As Date).
    ''' <summary>
    ''' This overload passes the current time as the transaction date.
    ''' </summary>
    Private Sub PerformAgressoExport(ByVal idOfLastExportedJournalRow As Integer, ByVal idOfFirstJournalRowToExport As Integer, ByVal idOfLastJournalRowToExport As Integer, ByVal startDate As DateTime, ByVal endDate As DateTime)
        PerformAgressoExport(idOfLastExportedJournalRow, idOfFirstJournalRowToExport, idOfLastJournalRowToExport, startDate, endDate, DateTime.Now)
    End Sub
    ' From frmOmsetn.15.vb: ToolStripMenuHorizontal_Click waits: Too many arguments to Private Sub Utskrift(ByRef bExportEvlevan As Boolean).
    Private Sub ToolStripMenuHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuHorizontal.Click

        Utskrift(False, True)

    End Sub
    ' From frmOmsetn.15.vb: ToolStripMenuLandscape_Click waits: Too many arguments to Private Sub Utskrift(ByRef bExportEvlevan As Boolean).
    Private Sub ToolStripMenuLandscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuLandscape.Click

        Utskrift(False, False)

    End Sub
    ' From frmOmsetn.16.vb: RunAutomaticAgressoReport waits: Omsetn_Load is not declared. It may be inaccessible due to its protection level.
    Public Sub RunAutomaticAgressoReport()
        IsAutomaticAgressoExport = True

        Dim oldCurrentCompanyId = OpusGlobal.Instance.ActiveBusiness.BLID
        Dim oldCurrentActorId = OpusGlobal.Instance.ActiveBusiness.ActorID

        Dim businesses As OPUS.Data.Main.DSControlFiller.BusinessDataTable = OpusGlobal.Instance.DSControlFiller.Business
        Dim totalNumberOfSieFiles As Integer

        AgressoLoggerInfo("Starting scheduled export to Agresso...")

        ' The form is loaded once before any business is made active.
        Call Omsetn_Load(Me, System.EventArgs.Empty)
        For Each business As OPUS.Data.Main.DSControlFiller.BusinessRow In businesses
            If (business.Active) Then
                AgressoLoggerInfo("Exporting files for " & business.Item("CompanyName"))
                ' The global active business is switched so the button handler exports for this
                ' business. The original values are restored after the loop.
                OpusGlobal.Instance.ActiveBusiness.BLID = business.Item("BusinessLicenseID")
                OpusGlobal.Instance.ActiveBusiness.ActorID = business.Item("ActorID")
                Call btnAgresso_Click(Me, System.EventArgs.Empty)
                AgressoLoggerInfo("Exported " & _numberOfExportedAgressoFiles & " files for " & business.Item("CompanyName"))
                totalNumberOfSieFiles += _numberOfExportedAgressoFiles
            End If
        Next


        ' Reset BLID to original value:
        OpusGlobal.Instance.ActiveBusiness.BLID = oldCurrentCompanyId
        ' Reset ActorID to original value:
        OpusGlobal.Instance.ActiveBusiness.ActorID = oldCurrentActorId

        AgressoLoggerInfo(String.Format("Exported a total of {0} files", totalNumberOfSieFiles))
        IsAutomaticAgressoExport = False
    End Sub
    ' From frmOmsetn.4.vb: cmdEvlevan_Click waits: OpenEvlevan is not declared. It may be inaccessible due to its protection level.
	Private Sub cmdEvlevan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvlevan.Click
		OpenEvlevan(True, False)
		_isAuthenticated = False
	End Sub
    ' From frmOmsetn.7.vb: OverførPB_Click waits: Transfer is not declared. It may be inaccessible due to its protection level.
    Private Sub OverførPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OverførPB.Click
        Try

            Transfer()

        Catch ex As Exception

            ' In automatic export the error goes to the export log instead of a dialog.
            If (Me.IsAutomaticEcoExport) Then
                ExportLoggerError("Transfer error", ex)
            Else
                ErrMod.VisErr("Transfer")
            End If

        End Try

    End Sub
    ' From frmOmsetn.7.vb: Utskrift waits: Too many arguments to Private Sub Utskrift(ByRef bExportEvlevan As Boolean).
    Private Sub Utskrift(ByRef bExportEvlevan As Boolean)
        ' Prints in landscape unless the caller uses the other overload.
        Utskrift(bExportEvlevan, True)
    End Sub
    ' From frmOmsetn.frm.vb: cmdPrint_Click waits: Utskrift is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Utskrift(False)
    End Sub
End Class
