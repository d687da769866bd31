' Writes an SIE accounting export file from the EcoExport rows of the company in pubCID and
' records which rows went into which file. CreateSIE either rebuilds a file already registered in
' FileEcoExport (exportedID > 0) or exports the rows not yet exported within a date range under
' the next free file number. It loads per-account, per-day sums into a disconnected recordset. It
' writes the header, the account declarations and the dimension and object declarations, then
' walks the rows in date order, adding amounts to per-account totals and writing one #VER block
' per registration day. After a date-range export it inserts a FileEcoExport row and stamps the
' exported rows with its ID.
#Region "Imports"

Imports System.IO
Imports ADODB
Imports OPUS.BusinessLogic
Imports OPUS.General
Imports OPUS.UI.General
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region
Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

#Region "Functions"

#End Region

    ''' <summary>
    ''' Returns 1 when a file is written (or CreateDummyEcoExportFile is called), -1 on failure,
    ''' cancel or no rows, and 2 when the save dialog is cancelled in historyOnly mode. exportedID
    ''' &gt; 0 selects the rows of that stored file; otherwise RegDate must fall between the start
    ''' and end dates. lngSIEExportID goes to HentData and selects employees when exportedID isn't
    ''' positive. lngFileEcoExportID is ByRef and receives the ID of a new FileEcoExport row.
    ''' </summary>
    Public Function CreateSIE(ByVal exportedID As Int32, ByVal lngSIEExportID As Int64, Optional ByVal startDateFinancialYear As Date = #12:00:00 AM#, Optional ByVal endDateFinancialYear As Date = #12:00:00 AM#, Optional ByVal historyOnly As Boolean = False, Optional ByRef lngFileEcoExportID As Long = 0, Optional hasEcoExportRows As Boolean = False) As Integer

        'historyOnly = True, create a file in outgoing folder (ankomand) but don't try to store the file.

        Dim varFileName As String
        ' File date, used in the file name and as the fallback year of the #RAR line.
        Dim myDateTime As DateTime
        Dim strSQL As String

        ' Filled only in the re-export branch, with every EcoExport_ID that belongs to the stored
        ' file; PrintKassaDagbokReceipt receives it.
        Dim lstVerNo As New List(Of Int32) 'make entries to file ecoexport
        '--> must be here, not inside the loop, otherwise it will only contain last verno

        Dim strCostCenter As String = ""

        ' Each of these holds the running total of one internal account for the day being
        ' processed. Despite the prefix they are Double, and all of them are reset to 0 after each
        ' #VER block is written.
        Dim int300 As Double        ' Utbetal
        Dim int309 As Double        ' Utbetal reversal
        Dim int200 As Double        ' Moms ut
        Dim int201 As Double        ' Moms ut
        ' These two are Object, not Double, so their sums use late-bound arithmetic; they are
        ' converted with CDbl before the zero test and the formatting.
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
        ' Totals for the fixed accounts 3361 and 2439, written only when OpusLang = 1 and
        ' objNet.Utg1 = 4, and reset with the others after each voucher.
        Dim int3361 As Double
        Dim int2439 As Double
        Dim rsAccounts As Recordset
        ' With GlbUseKasseDagbok, the day's rows whose external account is 1909 are summed here
        ' and written as a single #TRANS line.
        Dim dblBeloppKassaDifferens As Double
        Dim dblBeloppTrans As Double
        Dim intLoop As Integer
        ' With GlbUseKasseDagbok, holds one {external account, amount} string pair per row that
        ' matches no fixed internal account; a new list is created for each voucher.
        Dim arrTrans As ArrayList
        ' Holds the trimmed text of a Boolean, not a Boolean itself; CBool turns it back before
        ' each use.
        Dim blnUseEnterPriseEcoSettings As String
        Dim currentDate As DateTime
        Dim newCurrentDate As DateTime
        ' Set when the row just consumed was the last one of its calendar day (the next row has
        ' another date, or EOF was reached), which makes the loop write the voucher for that day.
        Dim hasMoreRows As Boolean
        Dim rowNo As Integer
        ' Starts as Nothing so the error handler closes the writer only if it was opened.
        Dim varSI As StreamWriter = Nothing

        ' Default result, so every early Exit Function reports failure.
        CreateSIE = -1

        ' Errors are ignored while the export folder is read; if GetSIEPath fails, varPath ends up
        ' empty and the check below ends the function with -1.
        Err.Clear()
        'Kolla om Sietyp är vald
        On Error Resume Next

        Dim varPath As String = GetSIEPath()

        If varPath = "" Then Exit Function

        ' From here any runtime error jumps to Err_Renamed, which closes the writer and reports
        ' the error.
        On Error GoTo Err_Renamed


        ' The clsAccounts object loaded for pubCID supplies the ExtendedSie, CostCenter and
        ' Employee switches and the company name. It is indexed by internal account number to get
        ' each account's ExternNo and AccountName.
        Dim account As New clsAccounts
        With account
            .GetByAccountingID(pubCID)
            If .ExtendedSie AndAlso .CostCenter Then
                ' With extended SIE and cost centers both on, the export stops with -1 when
                ' HasExtendedSieCostCenters returns False.
                If Not HasExtendedSieCostCenters() Then Exit Function
            End If
        End With

        ' Stays 1 unless a stored FileNo or MAX(FileNo)+1 is found below.
        Dim intFileNo As Long = 1
        ' Main query: sums Amount per internal and external account and per calendar day (CAST of
        ' RegDate to DATE), with Max(RegDate) as that day's timestamp. It also carries the
        ' business and enterprise cost-center codes, the company names and the financial year,
        ' which are read from the first row only. The filter and the GROUP BY/ORDER BY parts are
        ' appended below depending on the branch.
        strSQL = "SELECT Business.OrgNo, Business.CostCenter AS BCostCenter, Business.UseEnterpriseEcoSettings, Business.CompanyName AS BusinessCompanyName, Enterprise.costcenter as ECostcenter, Enterprise.CompanyName as EnterpriseCompanyName"
        strSQL = strSQL & ", EcoExport.FinancialYearFrom, EcoExport.FinancialYearTo,EcoExportItem.AccountName,InternNo as InternalAccount, "
        strSQL = strSQL & " [ExternalAccount],SUM([Amount]) As Amount, Max(EcoExportItem.RegDate) AS Regdate, CAST(EcoExportItem.RegDate AS DATE) AS CompRegDate "
        strSQL = strSQL & " FROM EcoExportItem INNER JOIN EcoExport  On EcoExport_ID = EcoExportID "
        strSQL = strSQL & " LEFT JOIN Business on EcoExport.Company_ID = Business.BusinessLicenseID LEFT JOIN Enterprise ON Enterprise.ActorID = Business.Enterprise_ID "
        strSQL = strSQL & " LEFT JOIN Account On EcoExport.Company_ID = Account.Accounting_ID ANd Account.ExternNo = EcoExportItem.ExternalAccount And Account.InternNo = EcoExportItem.InternalAccount WHERE EcoExport.Company_ID = " & pubCID


        ' Re-export of a stored file: the rows are limited to that file, and the date and number
        ' come from its FileEcoExport row.
        If exportedID > 0 Then
            strSQL = strSQL & " AND Exported_ID = " & exportedID


            Dim rsDates As Recordset
            rsDates = New Recordset
            ' AdoConExp falls back to AdoCon whenever it doesn't hold a usable object; the same
            ' check appears before each later use.
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            ' All rows share the one FileEcoExport row, so FileDate and FileNo are the same on
            ' each; DISTINCT gives one row per EcoExport_ID contained in the file.
            rsDates.Open("SELECT DISTINCT FileDate, FileNo, EcoExport_ID FROM FileEcoExport INNER JOIN EcoExportItem ON FileEcoExportID = Exported_ID WHERE FileEcoExportID = " & exportedID, AdoConExp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            If Not rsDates.EOF Then
                ' If the file has no items, myDateTime keeps its default value and intFileNo stays
                ' 1, and the name is built from those values.
                myDateTime = rsDates.Fields("FileDate").Value
                intFileNo = rsDates.Fields("FileNo").Value
                While Not rsDates.EOF
                    lstVerNo.Add(rsDates.Fields("EcoExport_ID").Value) 'make entries to file ecoexport
                    rsDates.MoveNext()
                End While
            End If
            rsDates.Close()
            rsDates = Nothing
            ' The name has the form folder\OPUS + yyyyMMdd + ID + file number + .SI; for example,
            ' file number 12 gives a name ending in ID12.SI.
            varFileName = varPath & "\OPUS" & myDateTime.ToString("yyyyMMdd") & "ID" & intFileNo & ".SI"
        Else
            ' New export: only rows not yet stamped with a file, from 00:00:00 on the start date
            ' to 23:59:59 on the end date.
            strSQL = strSQL & " AND Exported_ID IS NULL AND EcoExportItem.Regdate >= " & sqlDato(startDateFinancialYear, False, "00:00:00") & " AND EcoExportItem.RegDate <= " & sqlDato(endDateFinancialYear, False, "23:59:59")
            Dim rsDates As Recordset
            rsDates = New Recordset
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            ' MAX over FileEcoExport returns one row even when the table is empty, so the next
            ' number is the highest stored FileNo plus 1, taken over all companies.
            rsDates.Open("SELECT TOP 1 MAX(FileNo) as FileNo FROM FileEcoExport", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsDates.EOF Then
                intFileNo = IkkeNullTall(rsDates.Fields("FileNo").Value) + 1
            End If
            rsDates.Close()
            rsDates = Nothing
            ' A new file is named after the current date.
            myDateTime = Now()
            varFileName = varPath & "\OPUS" & myDateTime.ToString("yyyyMMdd") & "ID" & intFileNo & ".SI"
        End If
        strSQL = strSQL & " GROUP BY InternNo, [ExternalAccount], Business.orgno, Business.costcenter, Business.UseEnterpriseEcoSettings, Business.CompanyName, Enterprise.costcenter,Enterprise.CompanyName,EcoExport.FinancialYearFrom, EcoExport.FinancialYearTo,EcoExportItem.AccountName, [InternalAccount],  [ExternalAccount], CAST(EcoExportItem.RegDate AS DATE) "
        ' Ordering by day keeps the rows of one calendar day together, which the voucher loop
        ' relies on because it writes a voucher each time the date changes.
        strSQL = strSQL & " ORDER BY CompRegDate "

        rsAccounts = New ADODB.Recordset()
        ' A client-side cursor lets the recordset be disconnected on the next lines and still be
        ' read to the end.
        rsAccounts.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
        rsAccounts.Open(strSQL, AdoConExp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        rsAccounts.ActiveConnection = Nothing

        ' With no rows, nothing is written, CreateSIE stays -1 and only the cleanup below runs.
        If Not rsAccounts.EOF Then
            hasEcoExportRows = True

            ' In historyOnly mode the grid is filled first, in per-day view and for
            ' lngSIEExportID, so that the printout below shows that export.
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
                ' For a re-export, receipts are printed for each EcoExport_ID collected earlier;
                ' for a new export the list is empty.
                PrintKassaDagbokReceipt(lstVerNo)
            End If

            ' Interactive runs confirm with the user and choose the file through a dialog;
            ' automatic runs derive a prefixed file name and only log.
            If Not IsAutomaticEcoExport Then
                If Not historyOnly And Not GlbUseKasseDagbok Then
                    ' A No answer ends the function only while bTransactionStarted is set. Then,
                    ' if IsEconomyTypeSie and GlbUseKasseDagbok both hold,
                    ' CreateDummyEcoExportFile gets the file number and name and 1 is returned;
                    ' otherwise -1. In every other case the save dialog follows.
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
                ' The dialog proposes the computed file name in the export folder and shows only
                ' *.SI files.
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
                    ' After OK, varPath holds the full path of the chosen file instead of the
                    ' folder, and that path is the one written and saved as a setting below.
                    If (saveFileDialog1.ShowDialog() = DialogResult.OK) Then
                        varPath = saveFileDialog1.FileName
                    Else
                        ' Cancel in a normal export asks whether to give up. OK gives the same two
                        ' outcomes as the earlier No answer; Cancel shows the dialog again. In
                        ' historyOnly mode a cancel returns 2 at once.
                        If historyOnly = False Then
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
                                ' Skips the existence check, since no new path was chosen.
                                Continue While
                            End If
                        ElseIf historyOnly Then
                            CreateSIE = 2
                            Exit Function
                        End If
                    End If
                    ' Dir returns an empty string when the file is missing, so a new name is
                    ' accepted at once. For an existing file, Yes accepts overwriting it and No
                    ' shows the dialog again.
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
                ' Automatic export: the result stays -1 until the file is finished, and the file
                ' goes into the folder of varFileName with _ecoExportFilePrefix before its name.
                ' For example, with a prefix of X_, OPUS…ID12.SI becomes X_OPUS…ID12.SI. No
                ' overwrite check is made.
                CreateSIE = -1
                _numberOfExportedSieFiles += 1
                Dim exportFolder = System.IO.Path.GetDirectoryName(varFileName)
                Dim inputFile = System.IO.Path.GetFileName(varFileName)
                varPath = System.IO.Path.Combine(exportFolder, _ecoExportFilePrefix & inputFile)

                DisplayOrLogExportMessage("Skapar fil " & varPath, False, False)

            End If

            ' The full output path is saved as a setting of the active computer before the file is
            ' opened.
            _opusSetting.SaveSetting(9000, CType(13, Byte), OPUS.[Global].OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer, varPath)

            ' Append is False, so an existing file is overwritten. Code page IBM437 is the 8-bit
            ' PC character set that the #FORMAT PC8 header declares.
            varSI = My.Computer.FileSystem.OpenTextFileWriter(varPath, False, System.Text.Encoding.GetEncoding("IBM437"))
            ' Fixed SIE header: flag 0, PC8 character set, file type 4.
            varSI.WriteLine("#FLAGGA 0")
            varSI.WriteLine("#FORMAT PC8")
            varSI.WriteLine("#SIETYP 4")

            PrintToFileSIE(varSI, "#FNAMN """ & account.CompanyName & """")

            If account.ExtendedSie Then
                ' The organisation number comes from the first row: 11 characters are written as
                ' they are, and 10 characters get a dash after the sixth, so 1234567890 becomes
                ' 123456-7890. Any other length writes no #ORGNR line.
                If NotDBNullString(rsAccounts.Fields("orgno").Value).Length = 11 Then
                    varSI.WriteLine("#ORGNR " & rsAccounts.Fields("orgno").Value)
                ElseIf NotDBNullString(rsAccounts.Fields("orgno").Value).Length = 10 Then
                    varSI.WriteLine("#ORGNR " & rsAccounts.Fields("orgno").Value.ToString.Insert(6, "-"))
                End If
            End If

            ' The program line carries the major, minor and revision parts of the assembly
            ' version; the build part is left out.
            varSI.WriteLine("#PROGRAM ""Opus Dental"" " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
            ' #GEN is the date the file was generated, as YYYYMMDD.
            varSI.WriteLine("#GEN " & VB6.Format(Today, "YYYYMMDD"))

            ' Financial year for #RAR 0. If the first row lacks either bound, the calendar year of
            ' the file date is used, from Y0101 to Y1231.
            If (IsDBNull(rsAccounts.Fields("FinancialYearFrom").Value) Or IsDBNull(rsAccounts.Fields("FinancialYearTo").Value)) Then
                varSI.WriteLine("#RAR 0 " & Year(myDateTime) & "0101 " & Year(myDateTime) & "1231")
            Else
                ' The parameters are used only with splitSIEFiles and both dates supplied; an
                ' omitted date equals the default Date, so it fails the <> Nothing test. Month and
                ' day are zero-padded through Right("00" & n, 2): 3 gives "003", then "03".
                If splitSIEFiles = True And startDateFinancialYear <> Nothing And endDateFinancialYear <> Nothing Then
                    varSI.WriteLine("#RAR 0 " & Year(startDateFinancialYear) & Strings.Right("00" & Month(startDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(startDateFinancialYear), 2) & " " & Year(endDateFinancialYear) & Strings.Right("00" & Month(endDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(endDateFinancialYear), 2))
                Else
                    varSI.WriteLine("#RAR 0 " & Year(CDate(rsAccounts.Fields("FinancialYearFrom").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & " " & Year(CDate(rsAccounts.Fields("FinancialYearTo").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2))
                End If
            End If
            '## 50701 Start ##
            '50701 utökad SIE
            If account.ExtendedSie Then
                ' Declares the dimensions that the #OBJEKT lines and the {…} object lists of
                ' #TRANS refer to: 1 and sub-dimension 2, and with Employee also 4 and 22.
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

            ' This account is declared with a fixed name instead of its stored AccountName.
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


            ' With GlbUseKasseDagbok, further accounts of the company are declared from the
            ' Account table. Account 1909 is declared with a resource name if the query didn't
            ' return it, so the cash difference lines written later always have a declared
            ' account.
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
                        ' AccountType 1 maps to T, 2 to S, 3 to I, and any other value to K.
                        If IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 1 Then
                            varKontoTyp = "T"
                        ElseIf IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 2 Then
                            varKontoTyp = "S"
                        ElseIf IkkeNullTall(rsAccountsDiverse.Fields("AccountType").Value) = 3 Then
                            varKontoTyp = "I"
                        Else
                            varKontoTyp = "K"
                        End If
                        ' The number is compared as text, so only an ExternNo that reads exactly
                        ' 1909 counts.
                        If IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) = "1909" Then blnKassaDiff = True

                        PrintToFileSIE(varSI, "#KONTO " & IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) & " """ & IkkeNull(rsAccountsDiverse.Fields("AccountName").Value) & """")
                        varSI.WriteLine("#KTYP " & IkkeNull(rsAccountsDiverse.Fields("ExternNo").Value) & " " & varKontoTyp)
                        rsAccountsDiverse.MoveNext()
                    End While
                End If
                If blnKassaDiff = False Then
                    PrintToFileSIE(varSI, "#KONTO " & 1909 & " """ & OPUS.BusinessLogic.Properties.Resources.KassaDagbok_Account_CheckoutDifference & """")
                    varSI.WriteLine("#KTYP " & 1909 & " K") 'kostnad
                End If
                rsAccountsDiverse.Close()
                rsAccountsDiverse = Nothing

            End If
            'Import Fakturerat es

            If OpusLang = 1 And objNet.Utg1 = 4 Then
                ' Declares the two fixed accounts that are written only under the same OpusLang
                ' and objNet.Utg1 condition in the voucher loop.
                PrintToFileSIE(varSI, "#KONTO " & 3361 & " ""OPUS fakturerat""")
                varSI.WriteLine("#KTYP " & 3361 & " I")
                PrintToFileSIE(varSI, "#KONTO " & 2439 & " ""Fakturerad försäljning""")
                varSI.WriteLine("#KTYP " & 2439 & " I")
            End If

            ' Read from the first row only, like the cost-center codes and the company names.
            blnUseEnterPriseEcoSettings = Trim(NotDBNullBool(rsAccounts.Fields("UseEnterpriseEcoSettings").Value))

            ' Builds the object list placed inside the braces of every #TRANS line. With
            ' enterprise settings, enterprise code 100 and business code 200 give "1" "100" "2"
            ' "200"; with only the business code it is "2" "200". It stays empty, giving {},
            ' unless extended SIE and cost centers are both on.
            If account.ExtendedSie And account.CostCenter Then
                If CBool(blnUseEnterPriseEcoSettings) Then
                    strCostCenter = Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value))
                End If
                Dim strBusinessCostCenter = Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value))
                ' Length is an Integer used as a Boolean, so any non-zero length counts as True.
                If strCostCenter.Length Then strCostCenter = """1"" """ & strCostCenter & """"
                If strBusinessCostCenter.Length Then
                    If strCostCenter.Length Then strCostCenter &= " "
                    strCostCenter &= """2"" """ & strBusinessCostCenter & """"
                End If
            End If

            'Options
            If account.ExtendedSie Then
                ' Object lines for the enterprise (dimension 1, only with enterprise settings) and
                ' the business (dimension 2), each with its code and company name. They depend on
                ' ExtendedSie alone, not on the CostCenter switch used for the object list above.
                If CBool(blnUseEnterPriseEcoSettings) Then
                    If Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value)).Length Then
                        PrintToFileSIE(varSI, "#OBJEKT 1 " & """" & Trim(NotDBNullString(rsAccounts.Fields("Ecostcenter").Value)) & """ """ & Trim(NotDBNullString(rsAccounts.Fields("EnterpriseCompanyName").Value)) & """")
                    End If
                End If
                If Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value)).Length Then
                    PrintToFileSIE(varSI, "#OBJEKT 2 " & """" & Trim(NotDBNullString(rsAccounts.Fields("Bcostcenter").Value)) & """ """ & Trim(NotDBNullString(rsAccounts.Fields("BusinessCompanyName").Value)) & """")
                End If

                'List employeetype
                If account.Employee Then
                    ' Lists each distinct employee found in Journal for the EcoExport_IDs of the
                    ' stored file (re-export) or for lngSIEExportID (new export).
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

                            ' Object code: OptionalEmployeeNo when it isn't blank, otherwise
                            ' EmployeeNo padded to four digits, so "7" becomes "0007". The name is
                            ' written as first name, a space, then last name.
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

                    ' One dimension-22 object per distinct employee type; GetEmployeeType supplies
                    ' its description.
                    strSQL = "SELECT EmployeeType from Journal LEFT JOIN Employee on Employee.EmployeeLicenseID = Journal.BID "
                    If exportedID > 0 Then
                        ' Employee types are read from every EcoExport_ID of the file,
                        ' like the employee list above.
                        strSQL = strSQL & " where EcoExport_ID IN (SELECT EcoExport_ID FROM EcoExportItem WHERE Exported_ID = " & exportedID & ") GROUP BY EmployeeType"
                    Else
                        strSQL = strSQL & " where EcoExport_ID = " & lngSIEExportID & "  GROUP BY EmployeeType"
                    End If

                    rsEmployee = New Recordset
                    rsEmployee.Open(strSQL, AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rsEmployee.EOF Then
                        While Not rsEmployee.EOF
                            PrintToFileSIE(varSI, "#OBJEKT 22 " & """" & Trim(NotDBNullString(rsEmployee.Fields("EmployeeType").Value)) & """ """ & GetEmployeeType(NotDBNullInt(rsEmployee.Fields("EmployeeType").Value)) & """")
                            rsEmployee.MoveNext()
                        End While
                    End If
                    rsEmployee.Close()


                    rsEmployee = Nothing
                End If
            End If

            arrTrans = New ArrayList


            ' Main control-break loop: each pass adds one grouped row to its total, moves on, and
            ' writes the day's voucher when that day ends. With rows dated D1, D1, D2: pass one
            ' only adds; pass two adds and sees D2, so the D1 voucher is written; pass three adds,
            ' reaches EOF and writes the D2 voucher. The flag is then cleared and the loop ends.
            While rsAccounts.EOF = False Or hasMoreRows = True

                If rsAccounts.EOF = False Or hasMoreRows = True Then
                    If rsAccounts.EOF = False Then
                        ' RegDate is that day's latest timestamp from Max(RegDate), and it dates
                        ' the voucher.
                        currentDate = rsAccounts.Fields("RegDate").Value
                        ' Routes the amount by internal account. Utbetal reversal and SlipvaraCons
                        ' are negated, so a stored 250 adds -250; the other fixed accounts add the
                        ' amount as it is.
                        Select Case IkkeNullTall(rsAccounts.Fields("InternalAccount").Value)
                            Case EconomiAccountInternNo.Utbetal ' Utbetal
                                int300 = int300 + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                            Case EconomiAccountInternNo.UtbetalRev ' Utbetal reversal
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

                            ' Rows of other accounts are kept only with GlbUseKasseDagbok: 1909
                            ' goes into the cash difference total, and every other row is stored
                            ' as its own pair. Two rows of the same account on one day therefore
                            ' give two #TRANS lines. Without GlbUseKasseDagbok these rows are not
                            ' written.
                            Case Else
                                If GlbUseKasseDagbok Then
                                    If IkkeNullTall(rsAccounts.Fields("ExternalAccount").Value) = 1909 Then
                                        dblBeloppKassaDifferens = dblBeloppKassaDifferens + IkkeNullTall(rsAccounts.Fields("Amount").Value)
                                    Else
                                        ' The amount is stored as text through CStr and parsed
                                        ' back with CDbl when written, both using the current
                                        ' culture.
                                        Dim kontoTrans As String() = New String() {CStr(IkkeNullTall(rsAccounts.Fields("ExternalAccount").Value)), CStr(IkkeNullTall(rsAccounts.Fields("Amount").Value))}
                                        arrTrans.Add(kontoTrans)
                                    End If
                                End If
                        End Select
                        rsAccounts.MoveNext()

                        If rsAccounts.EOF Then
                            hasMoreRows = True
                        Else
                            ' A different calendar day on the next row ends the current group.
                            newCurrentDate = CDate(rsAccounts.Fields("RegDate").Value)
                            'Compares only dates, not timestamps
                            Dim cmpCurrentDate = New DateTime(currentDate.Year, currentDate.Month, currentDate.Day)
                            Dim cmpNewCurrentDate = New DateTime(newCurrentDate.Year, newCurrentDate.Month, newCurrentDate.Day)
                            If cmpCurrentDate <> cmpNewCurrentDate Then hasMoreRows = True
                        End If
                    End If


                    If hasMoreRows Then

                        ' Opens a voucher with empty series and number, the day's date and the
                        ' text "Opus".
                        varSI.WriteLine("#VER """" """" " & VB6.Format(currentDate, "YYYYMMDD") & " ""Opus""")
                        'Check if the figures is to small

                        int300 = VB6.Format(int300, "####0.00")
                        int309 = VB6.Format(int309, "####0.00")
                        int200 = VB6.Format(int200, "####0.00")
                        int201 = VB6.Format(int201, "####0.00")
                        ' CDbl keeps the two Object totals Double after rounding.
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

                        ' With extended SIE and Employee, nine accounts are handed to
                        ' CreateSIEProvider: Utbetal, Utbetal reversal, Service, Förbrukning 1 and
                        ' 2, both Moms ut accounts, Lager and DiverseOther. It receives the
                        ' account, date, object list, date range and export IDs, not the day's
                        ' total. Otherwise the same nine are written below as single #TRANS lines.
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
                                ' Line format: four spaces, #TRANS, external account, {object
                                ' list}, amount. The amount is formatted with two decimals and any
                                ' comma is replaced by a dot, so under a comma-decimal culture
                                ' -1234.5 is written as -1234.50.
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

                        ' These accounts are always written directly, whatever the extended SIE
                        ' settings.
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
                            ' Writes the summed cash difference for 1909 as one line when it isn't
                            ' zero.
                            If dblBeloppKassaDifferens <> 0 Then
                                varSI.WriteLine("    #TRANS " & 1909 & " {" & strCostCenter & "} " & Replace(VB6.Format(dblBeloppKassaDifferens, "###0.00"), ",", "."))
                            End If
                        End If

                        If GlbUseKasseDagbok Then
                            If arrTrans.Count <> 0 Then

                                ' Each stored pair becomes its own #TRANS line; pairs whose amount
                                ' is zero are skipped.
                                For intLoop = 0 To arrTrans.Count - 1
                                    Dim arr As String() = arrTrans(intLoop)
                                    dblBeloppTrans = CDbl(arr(1))
                                    If dblBeloppTrans <> 0 Then
                                        varSI.WriteLine("    #TRANS " & arr(0) & " {" & strCostCenter & "} " & Replace(VB6.Format(dblBeloppTrans, "###0.00"), ",", "."))
                                    End If
                                Next
                            End If
                        End If

                        ' Same condition as the declaration of accounts 3361 and 2439 in the
                        ' header.
                        If OpusLang = 1 And objNet.Utg1 = 4 Then
                            'Import Fakturerat aservice

                            If int3361 <> 0 Then
                                varSI.WriteLine("    #TRANS " & 3361 & " {" & strCostCenter & "} " & Replace(VB6.Format(int3361, "###0.00"), ",", "."))
                            End If

                            If int2439 <> 0 Then
                                varSI.WriteLine("    #TRANS " & 2439 & " {" & strCostCenter & "} " & Replace(VB6.Format(int2439, "###0.00"), ",", "."))
                            End If

                        End If

                        ' Closes the voucher. The totals are reset so the next day starts from
                        ' zero; without this, one day's amounts would carry into the next voucher.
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
                        ' A new list, so the pairs of one voucher don't reappear in the next.
                        arrTrans = New ArrayList
                    End If

                End If
                ' Cleared on every pass, so a voucher is written only when a pass ends its own
                ' day.
                hasMoreRows = False
                rowNo = rowNo + 1
            End While
            ' The writer is closed before success is reported, so the file is complete when 1 is
            ' returned.
            varSI.Close()
            CreateSIE = 1

        End If

        ' Reached after a written file and after an empty result, but not after an early Exit
        ' Function.
        rsAccounts.Close()
        rsAccounts = Nothing
        account = Nothing


        ' Registers the file only when it was written and exportedID is negative. If a step fails,
        ' the error handler returns the -1 set here.
        If CreateSIE = 1 And exportedID < 0 Then
            ' set CreateSIE to error code, e.g. all files should have been exported already
            CreateSIE = -1
            Dim rsFileEcoExport As Recordset
            rsFileEcoExport = New Recordset
            If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then AdoConExp = AdoCon
            ' The filter FileEcoExportID = -1 returns no rows and yields an updatable, empty
            ' keyset recordset for AddNew.
            rsFileEcoExport.Open("SELECT TOP 1 FileEcoExportID, Company_ID, user_id, FileDate, FileNo, FileName FROM FileEcoExport WHERE FileEcoExportID = -1", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            rsFileEcoExport.AddNew()
            rsFileEcoExport.Fields("Company_ID").Value = pubCID
            rsFileEcoExport.Fields("user_id").Value = OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID
            rsFileEcoExport.Fields("FileDate").Value = Now
            rsFileEcoExport.Fields("FileNo").Value = intFileNo
            rsFileEcoExport.Fields("FileName").Value = varFileName
            rsFileEcoExport.Update()
            ' The ID given to the new row is read back after Update into the ByRef parameter.
            lngFileEcoExportID = rsFileEcoExport.Fields("FileEcoExportID").Value
            rsFileEcoExport.Close()
            ' Uses the same filter as the new-export query (unstamped, this company, the same
            ' RegDate range), so the stamped rows are the ones just written, and the next new
            ' export skips them.
            AdoConExp.Execute("UPDATE EcoExportItem SET Exported_ID = " & lngFileEcoExportID & " WHERE Exported_ID IS NULL AND EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ") AND Regdate >= " & sqlDato(startDateFinancialYear, False, "00:00:00") & " And RegDate <= " & sqlDato(endDateFinancialYear, False, "23:59:59"))
            CreateSIE = 1
        End If


        Exit Function

Err_Renamed:
        ' Error path: restores the cursor, closes file number 1 and closes the SIE writer if it
        ' was opened. The value returned is whatever CreateSIE held when the error occurred.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        FileClose(1)
        If varSI IsNot Nothing Then varSI.Close()

        ' Error number 32755 is neither logged nor shown. Other errors are logged during automatic
        ' export, and shown through VisErr otherwise.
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

End Class
