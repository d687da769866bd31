' Writes an SIE type 4 accounting file from the SExport rows of one transfer. It loads the account
' settings for the current accounting ID, reads the transfer's rows, asks where to save, and
' writes the header, dimension and object declarations and account declarations. It then writes
' one voucher for each run of consecutive rows that share a date. The settings object is consulted
' throughout: it supplies account numbers and names, and its extended-SIE, cost-center and
' employee switches decide which sections appear. Header data is taken from the first row, and the
' voucher loop then continues through the same forward-only recordset, summing fields into
' per-account totals that are written and reset whenever the date changes.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.General.Functions
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Returns 1 once the file is written and closed. Returns 2 when the user cancels the save
    ''' dialog and confirms the cancellation. Otherwise it returns the Integer default 0: when the
    ''' cost-center check fails, when the transfer has no SExport rows, or when an error reaches the
    ''' handler before a value was set. The optional financial-year dates replace the #RAR range
    ''' only when splitSIEFiles is set and both are given. historyOnly changes only what a cancelled
    ''' save dialog does.
    ''' </summary>
    Public Function CreateSIEFromSExport(ByVal overforingsID As Integer, Optional ByVal startDateFinancialYear As DateTime = Nothing, Optional ByVal endDateFinancialYear As DateTime = Nothing, Optional ByVal historyOnly As Boolean = False) As Integer
        ' Running totals for the voucher being built, one per account. Every row with the same
        ' Datum adds into them, and each time a voucher is closed they are rounded, written and
        ' set back to zero. The account each total posts to is fixed only by the write block
        ' further down, so follow that pairing when changing one.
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
        ' Account settings for the current accounting ID. Its indexer, keyed by an internal
        ' account number, supplies the external number and name used in #KONTO and #TRANS lines.
        ' Its ExtendedSie, CostCenter and Employee flags choose which optional sections are
        ' written.
        Dim extendedSieFileWrite As clsAccounts
        ' Stays empty unless both ExtendedSie and CostCenter are set; in that case it holds the
        ' object list placed inside the braces of every #TRANS line.
        Dim costCenterString As String = ""
        ' Declared before the handler can run, so the handler can tell whether the file was ever
        ' opened.
        Dim FileWrite As StreamWriter = Nothing
        ' Errors while reading the stored path are ignored so the export can still offer the save
        ' dialog; the handler below covers everything after that.
        Err.Clear()
        On Error Resume Next
        Dim SIEPath As String = GetSIEPath()
        On Error GoTo ErrorHandler
        ' Loaded before anything else because the cost-center check and every later section depend
        ' on its flags.
        extendedSieFileWrite = New clsAccounts()
        With extendedSieFileWrite
            .GetByAccountingID(PubCID)
        End With
        ' With extended SIE and cost centers on, HasExtendedSieCostCenters must succeed first;
        ' otherwise the function leaves before any query, dialog or file, returning 0.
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
        ' The query pulls every SExport row of the transfer together with its business and,
        ' through the business, its enterprise. Each row therefore also carries the org number,
        ' cost centers and company names used in the header. The left joins keep rows whose
        ' business or enterprise is missing.
        Dim AdoExp As Recordset
        AdoExp = New Recordset
        ' The export connection is used when set, otherwise the main connection. The employee
        ' queries further down also use AdoConExp, so this fallback must run first.
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = AdoCon
        End If
        ' Forward-only and read-only means there is a single pass. Header values are therefore
        ' read from the first row before the voucher loop, and the loop starts from that same
        ' first row instead of re-reading.
        AdoExp.Open(Sql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' With no rows, no dialog is shown, no file is written and the function returns 0.
        If Not AdoExp.EOF Then
            ' Transfer date of the first row. It is used for the suggested file name and, when a
            ' financial-year bound is null, for the #RAR range.
            Dim overforingsDato As Date = CType(AdoExp.Fields("OverDato").Value, Date)
            ' A transfer with ID 42, for example, gives a name of the form
            ' SIEPath\OPUSyyyyMMddID42.SI with the transfer date filled in.
            Dim defaultFileName As String = SIEPath & "\OPUS" & overforingsDato.ToString("yyyyMMdd") & "ID" & overforingsID & ".SI"

            Dim correctSIEFileNameSetted As Boolean = False
            Dim diag As New SaveFileDialog
            With diag
                .Title = LoadResString(4957)
                .CheckPathExists = True
                .Filter = "(*.SI)|*.SI"
                .FileName = defaultFileName

            End With
            ' Repeats until a file name is accepted. OK takes the chosen path; an existing file is
            ' accepted unless the user answers No to the question, which shows the dialog again.
            Do Until correctSIEFileNameSetted
                If diag.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SIEPath = diag.FileName
                Else
                    ' On cancel, unless historyOnly is set, the user must confirm: OK returns 2
                    ' without writing anything, and Cancel goes back to the dialog.
                    If Not historyOnly Then
                        If UserMessage.ShowWarningQuestionOKCancel(Me, "Redan överförd data kommer inte att sparas i en fil. Är du säker på att du vill avbryta skapandet av filen? ") = Windows.Forms.DialogResult.OK Then
                            CreateSIEFromSExport = 2
                            Exit Function
                        Else
                            correctSIEFileNameSetted = False
                            Continue Do
                        End If
                    End If
                End If
                ' Dir returns a non-empty name when a file already exists at the chosen path.
                If Dir(SIEPath, FileAttribute.Normal) <> "" Then
                    'Kontrollera och fråga.
                    Select Case UserMessage.ShowQuestion(Me, LoadResString(7149))
                        Case Windows.Forms.DialogResult.No
                            ' Answering No resets the cursor and leaves the flag false, so the
                            ' dialog is shown again.
                            Cursor.Current = Cursors.Default
                        Case Else
                            ' Any other answer accepts the existing file, which is then
                            ' overwritten.
                            correctSIEFileNameSetted = True
                    End Select
                Else
                    correctSIEFileNameSetted = True
                End If
            Loop
            ' The accepted full path is stored as a path setting for the active computer before
            ' the file is opened.
            _opusSetting.SaveSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Path, SIEPath)
            ' Opened with append set to False, so an existing file is replaced; text is written as
            ' ISO-8859-1.
            FileWrite = My.Computer.FileSystem.OpenTextFileWriter(SIEPath, False, System.Text.Encoding.GetEncoding("ISO-8859-1"))

            FileWrite.WriteLine("#FLAGGA 0") 'okända filer inte tidigare importerade
            FileWrite.WriteLine("#FORMAT PC8") 'character set
            ' Type 4 is the SIE type that carries vouchers, which the #VER blocks below need.
            FileWrite.WriteLine("#SIETYP 4") 'Typ 1-4

            ' The company name comes from the account settings, not from the SExport rows.
            Dim line As String = "#FNAMN " & ChrW(34) & extendedSieFileWrite.CompanyName & ChrW(34)
            PrintToFileSIE(FileWrite, line)
            If extendedSieFileWrite.ExtendedSie Then
                ' An 11-character org number is written as stored. A 10-character one gets a
                ' hyphen after the sixth character, so 1234567890 becomes 123456-7890. Any other
                ' length writes no #ORGNR line.
                If NotDBNullString(AdoExp.Fields("orgno").Value).Length = 11 Then
                    FileWrite.WriteLine("#ORGNR " & AdoExp.Fields("orgno").Value)
                ElseIf NotDBNullString(AdoExp.Fields("orgno").Value).Length = 10 Then
                    FileWrite.WriteLine("#ORGNR " & AdoExp.Fields("orgno").Value.ToString().Insert(6, "-"))
                End If
            End If
            ' The version is written as major.minor.revision of the running application.
            FileWrite.WriteLine("#PROGRAM " & ChrW(34) & "Opus Dental" & ChrW(34) & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)

            ' #GEN carries the day the file is generated, not the transfer date.
            FileWrite.WriteLine("#GEN " & VB6.Format(Today, "YYYYMMDD"))
            ' If either financial-year bound is null, the range falls back to the whole calendar
            ' year of the transfer date, from yyyy0101 to yyyy1231.
            If IsDBNull(AdoExp.Fields("FinancialYearFrom").Value) Or IsDBNull(AdoExp.Fields("FinancialYearTo").Value) Then
                FileWrite.WriteLine("#RAR 0 " & Year(overforingsDato) & "0101 " & Year(overforingsDato) & "1231")
            Else
                ' Caller-supplied dates replace the stored financial year only when splitSIEFiles
                ' is set and neither date equals Nothing, which is the default value of an omitted
                ' DateTime.
                If splitSIEFiles And startDateFinancialYear <> Nothing And endDateFinancialYear <> Nothing Then
                    ' Month and day are padded to two digits by taking the right two characters of
                    ' 00 plus the number. Month 3 becomes 03, so the range reads yyyyMMdd
                    ' yyyyMMdd.
                    FileWrite.WriteLine("#RAR 0 " & Year(startDateFinancialYear) & Strings.Right("00" & Month(startDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(startDateFinancialYear), 2) & " " & Year(endDateFinancialYear) & Strings.Right("00" & Month(endDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(endDateFinancialYear), 2))
                Else
                    ' Same layout as above, built from FinancialYearFrom and FinancialYearTo of
                    ' the first row.
                    FileWrite.WriteLine("#RAR 0 " & Year(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)) & Strings.Right("00" & Month(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CType(AdoExp.Fields("FinancialYearFrom").Value, Date)), 2) & " " & Year(CType(AdoExp.Fields("FinancialYearTo").Value, Date)) & Strings.Right("00" & Month(CType(AdoExp.Fields("FinancialYearTo").Value, Date)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CType(AdoExp.Fields("FinancialYearTo").Value, Date)), 2))
                End If
            End If
            ' Dimensions are declared before any #OBJEKT or #TRANS uses them. Dimension 1 is the
            ' top level and 2 sits under 1; with employees, 4 sits under 2 and 22 under 4.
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

            ' These two fixed accounts are declared only under this language and Utg1 condition.
            ' The same condition gates their totals and #TRANS lines in the loop.
            If OpusLang = 1 And objNet.Utg1 = 4 Then
                line = "#KONTO 3361" & " " & ChrW(34) & "OPUS" & " " & "fakturerat" & ChrW(34)
                PrintToFileSIE(FileWrite, line)
                FileWrite.WriteLine("#KTYP 3361 I")

                line = "#KONTO 2439" & " " & ChrW(34) & "Fakturerad försäljning" & ChrW(34)
                PrintToFileSIE(FileWrite, line)
                FileWrite.WriteLine("#KTYP 2439 I")
            End If

            ' NotDBNullBool gives a Boolean, which Trim turns into its string form. With Option
            ' Strict Off it is converted back when used as a condition below.
            Dim extendedSieUseEnterpriseEcoSettings = Trim(NotDBNullBool(AdoExp.Fields("UseEnterpriseEcoSettings").Value))

            ' Built only when both switches are on. With enterprise settings in use, enterprise
            ' cost center 100 and business cost center 20 give "1" "100" "2" "20", with the
            ' dimension number and the object code each quoted. With only the business one set,
            ' the result is "2" "20".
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
                    costCenterString &= ChrW(34) & "2" & ChrW(34) & " " & ChrW(34) & businessCostCenter & ChrW(34)
                End If
            End If
            ' Object declarations need only ExtendedSie, so they are written even when cost
            ' centers are not used in the #TRANS lines.
            If extendedSieFileWrite.ExtendedSie Then
                If extendedSieUseEnterpriseEcoSettings Then
                    ' An enterprise object is declared only when enterprise settings are used and
                    ' its cost center is not blank; it is named by the enterprise company name.
                    If Trim(NotDBNullString(AdoExp.Fields("Ecostcenter").Value)).Length <> 0 Then
                        line = "#OBJEKT 1" & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("Ecostcenter").Value)) & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("EnterpriseCompanyName").Value)) & ChrW(34)
                        PrintToFileSIE(FileWrite, line)
                    End If
                End If
                ' A business object is declared whenever the business cost center is not blank,
                ' regardless of the enterprise setting.
                If Trim(NotDBNullString(AdoExp.Fields("Bcostcenter").Value)).Length <> 0 Then
                    line = "#OBJEKT 2" & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("Bcostcenter").Value)) & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoExp.Fields("BusinessCompanyName").Value)) & ChrW(34)
                    PrintToFileSIE(FileWrite, line)
                End If
                ' Employee and employee-type objects need both ExtendedSie and Employee.
                If extendedSieFileWrite.Employee Then
                    ' Returns one row per distinct employee on the journal entries of this
                    ' transfer, joined through the journal's BID.
                    Sql = "SELECT (SELECT MAX(CAST(OptionalEmployeeNo AS Int)) from Employee) as maxemployyeno, EmployeeNo, OptionalEmployeeNo, FirstName, LastName from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID where EcoExport_ID = " & overforingsID & " GROUP BY EmployeeNo, OptionalEmployeeNo, FirstName, LastName"
                    Dim AdoRecord As Recordset
                    AdoRecord = New Recordset
                    AdoRecord.Open(Sql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not AdoRecord.EOF Then
                        While Not AdoRecord.EOF
                            Dim optEmployeeNo = NotDBNullString(AdoRecord.Fields("OptionalEmployeeNo").Value)
                            ' A blank optional number falls back to EmployeeNo, trimmed and
                            ' left-padded with zeros to four characters, so 7 becomes 0007; a
                            ' longer number is kept as it is.
                            If String.IsNullOrWhiteSpace(optEmployeeNo) Then
                                optEmployeeNo = Trim(NotDBNullString(AdoRecord.Fields("EmployeeNo").Value))
                                optEmployeeNo = optEmployeeNo.PadLeft(4, "0"c)
                            End If
                            optEmployeeNo = Trim(optEmployeeNo)
                            ' Each employee becomes an object of dimension 4, named by first and
                            ' last name.
                            line = "#OBJEKT 4" & " " & ChrW(34) & optEmployeeNo & ChrW(34) & " " & ChrW(34) & Trim(NotDBNullString(AdoRecord.Fields("FirstName").Value)) & " " & Trim(NotDBNullString(AdoRecord.Fields("LastName").Value)) & ChrW(34)
                            PrintToFileSIE(FileWrite, line)
                            AdoRecord.MoveNext()
                        End While
                    End If
                    ' The first recordset is closed before a new one is opened for the second
                    ' query.
                    AdoRecord.Close()
                    ' Returns one row per distinct employee type among the same journal entries;
                    ' GetEmployeeType supplies the name for each numeric type.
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

            ' omgangsId counts loop passes. It is 0 only on the first pass, so no voucher is
            ' closed before any row has been summed. datum holds the date of the voucher being
            ' built.
            Dim omgangsId As Integer = 0
            Dim datum As Date

            ' Set when the rows summed so far must be written as a voucher: either the next row
            ' has a new Datum or the last row has been read.
            Dim exportinraknasomTraknad As Boolean = False
            ' The loop keeps running after EOF while the flag is set, so the last voucher gets one
            ' more pass to be written. For rows dated D1, D1, D2: passes 1 and 2 sum the D1 rows;
            ' pass 3 writes the D1 voucher, then sums D2 and reaches EOF; pass 4 writes the D2
            ' voucher and ends.
            While (Not AdoExp.EOF) Or exportinraknasomTraknad
                If Not AdoExp.EOF Or exportinraknasomTraknad Then
                    If Not AdoExp.EOF Then
                        ' Only consecutive rows are grouped, so a date that reappears after
                        ' another date starts a separate voucher.
                        If datum <> AdoExp.Fields("Datum").Value And omgangsId <> 0 Then
                            exportinraknasomTraknad = True
                        End If
                    End If
                    If exportinraknasomTraknad Then
                        ' Series and number are left empty. The voucher is dated with datum, which
                        ' still holds the previous group's date because it is updated only after
                        ' this block.
                        FileWrite.WriteLine("#VER " & ChrW(34) & ChrW(34) & " " & ChrW(34) & ChrW(34) & " " & VB6.Format(datum, "YYYYMMDD") & " " & ChrW(34) & "Opus" & ChrW(34))
                        ' Each total is rounded to two decimals by formatting it and letting the
                        ' string convert back to Double, so the zero tests below see the rounded
                        ' values.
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

                        ' The transactions of one voucher are written between these braces.
                        FileWrite.WriteLine("{")
                        ' With extended SIE and employees, these seven accounts are posted through
                        ' CreateSIEProvider with the voucher date and the cost-center string. The
                        ' local total only decides whether it is called; its amount is not passed.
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
                            ' Otherwise each non-zero total becomes one #TRANS line: the external
                            ' account number, the object list in braces (empty braces when no cost
                            ' center applies), and the amount.
                            If fumsSum <> 0 Then
                                ' VB6.Format writes the current culture's decimal separator, and
                                ' the comma is replaced so the amount always uses a period; -800
                                ' is written as -800.00.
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
                        ' From here on, each non-zero total is written as a single #TRANS line in
                        ' both modes.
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

                        ' The two invoice totals are written only under the same condition that
                        ' declared accounts 3361 and 2439.
                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            If faktSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS 3361 {" & costCenterString & "} " & Replace(VB6.Format(faktSum, "###0.00"), ",", "."))
                            End If
                            If momsfaktSum <> 0 Then
                                FileWrite.WriteLine("    #TRANS 2439 {" & costCenterString & "} " & Replace(VB6.Format(momsfaktSum, "###0.00"), ",", "."))
                            End If
                        End If
                        FileWrite.WriteLine("}")
                        ' Every total, including the two invoice totals, is cleared so the next
                        ' voucher starts from zero.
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
                    ' Cleared after writing so the next date change or EOF can set it again.
                    exportinraknasomTraknad = False
                    If Not AdoExp.EOF Then
                        ' The current row's date becomes the voucher date only after the previous
                        ' voucher has been written above.
                        datum = CType(AdoExp.Fields("Datum").Value, Date)
                        overforingsDato = CType(AdoExp.Fields("OverDato").Value, Date)
                        ' Most income-side fields are negated so they post as credits, while
                        ' payment fields are added with their own sign. For example, Arvode 1000
                        ' and Tekniker 200 add -800 to fumsSum and -200 to tekSum.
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
                        ' A Landsting amount of 50 adds 50 to cyKortSum and -50 to
                        ' forsakringar45Sum. Because it is positive, it also adds 50 to fumsSum; a
                        ' negative amount changes only the first two.
                        cyKortSum += IkkeNullTall(AdoExp.Fields("Landsting").Value)
                        If IkkeNullTall(AdoExp.Fields("Landsting").Value) > 0 Then
                            fumsSum += IkkeNullTall(AdoExp.Fields("Landsting").Value)
                        End If
                        forsakringar45Sum += IkkeNullTall(AdoExp.Fields("Landsting").Value) * -1
                        ' cKortSum and ftgOfftiSum use the same fields with opposite signs, except
                        ' that only cKortSum adds Utestaende, so each row raises their combined
                        ' total by exactly Utestaende. Fakturerat 500 and PostGiroInbet 200 with
                        ' nothing else give cKortSum -300 and ftgOfftiSum 300.
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("Utestaende").Value) - IkkeNullTall(AdoExp.Fields("Fakturerat").Value) + IkkeNullTall(AdoExp.Fields("PostGiroInbet").Value)
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("BankGiroInbet").Value) + IkkeNullTall(AdoExp.Fields("InbetMFaktura").Value)
                        cKortSum = cKortSum + IkkeNullTall(AdoExp.Fields("Avskrivningar").Value) - IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        cKortSum = cKortSum - IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ' FK_Andel enters three totals: it is added to ftgSomFabegwSum and fumsSum
                        ' and subtracted from forsakringar100Sum, so an FK_Andel of 300 gives 300,
                        ' 300 and -300. FaktureratFK is subtracted from ftgSomFabegwSum.
                        ftgSomFabegwSum = ftgSomFabegwSum + IkkeNullTall(AdoExp.Fields("FK_Andel").Value) + IkkeNullTall(AdoExp.Fields("FaktureratFK").Value) * -1
                        fumsSum += IkkeNullTall(AdoExp.Fields("FK_Andel").Value)
                        forsakringar100Sum += IkkeNullTall(AdoExp.Fields("FK_Andel").Value) * -1
                        ftgOfftiSum = ftgOfftiSum + IkkeNullTall(AdoExp.Fields("Fakturerat").Value) - IkkeNullTall(AdoExp.Fields("PostGiroInbet").Value)
                        ftgOfftiSum = ftgOfftiSum - IkkeNullTall(AdoExp.Fields("BankGiroInbet").Value) - IkkeNullTall(AdoExp.Fields("InbetMFaktura").Value)
                        ftgOfftiSum = ftgOfftiSum - IkkeNullTall(AdoExp.Fields("Avskrivningar").Value) + IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        ftgOfftiSum = ftgOfftiSum + IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ' ftgKarensSum gains FaktureratFK less BetalningFK and AvskrivningarFK.
                        ftgKarensSum = ftgKarensSum + IkkeNullTall(AdoExp.Fields("FaktureratFK").Value) - IkkeNullTall(AdoExp.Fields("BetalningFK").Value)
                        ftgKarensSum = ftgKarensSum - IkkeNullTall(AdoExp.Fields("AvskrivningarFK").Value)
                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            ' Rows without either VAT amount leave the invoice totals unchanged.
                            ' Otherwise momsfaktSum gains Fakturerat less Moms1, Moms2, FinAvg and
                            ' Ranta, and faktSum is set to its negation, so the two balance:
                            ' Fakturerat 1250 with Moms1 250 gives 1000 and -1000.
                            If IkkeNullTall(AdoExp.Fields("Moms1").Value) <> 0 Or IkkeNullTall(AdoExp.Fields("Moms2").Value) <> 0 Then

                                momsfaktSum = momsfaktSum + IkkeNullTall(AdoExp.Fields("Fakturerat").Value) - IkkeNullTall(AdoExp.Fields("Moms1").Value) - _
                                IkkeNullTall(AdoExp.Fields("Moms2").Value) - IkkeNullTall(AdoExp.Fields("FinAvg").Value) - IkkeNullTall(AdoExp.Fields("Ranta").Value)
                                faktSum = momsfaktSum * -1
                            End If
                        End If
                        ' Reaching EOF here sets the flag, so the loop runs once more to write the
                        ' last voucher.
                        AdoExp.MoveNext()
                        If AdoExp.EOF Then
                            exportinraknasomTraknad = True
                        End If
                    End If
                    omgangsId = omgangsId + 1
                End If
            End While

            ' The file is closed and 1 returned only after every voucher has been written.
            FileWrite.Close()
            CreateSIEFromSExport = 1
        End If
        ' Reached with or without rows; the recordset and the settings object are released before
        ' leaving.
        AdoExp.Close()
        AdoExp = Nothing
        extendedSieFileWrite = Nothing
        Exit Function
ErrorHandler:
        ' Resets the cursor and closes file number 1 and the writer if it was opened; whatever was
        ' already written stays in the file. The error is reported through VisErr unless it has
        ' the one number excluded here. The return value is whatever was assigned before the
        ' error, otherwise 0.
        Cursor.Current = Cursors.Default
        FileClose(1)
        If FileWrite IsNot Nothing Then FileWrite.Close()
        If Err.Number <> 32755 Then VisErr("frmOmsetn, CreateSIE")
    End Function
End Class
