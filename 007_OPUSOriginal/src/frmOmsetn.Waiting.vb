' Left out: members moved unchanged out of frmOmsetn's pieces; each waits for what its note names (re-checked s9-economy: the
' constructor, SetPermissions, the print, the column sizes, the SIE path and file from an export, the clinic list and 20 more came
' back). Most wait for HentData (the turnover read and export writer: 15 callers pass it 9-12 arguments in differing orders, and
' no piece or caller tells its query), for frmOverfor (left out: EconomyController.ReCreateFile/UpdateFileEcoExportStatus,
' MinorApplicationType.Acos stand nowhere) and for EconomyController's export transaction (CommitExport/RollbackExport,
' FillExportEconomyAccounts), which stand nowhere.
Option Strict Off
Option Explicit On

Partial Public Class frmOmsetn
    ' From frmOmsetn.11.vb: CreateSIE waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
                    varSI.WriteLine("#RAR 0 " & Year(startDateFinancialYear) & Strings.Right("00" & Month(startDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(startDateFinancialYear), 2) & " " & Year(endDateFinancialYear) & Strings.Right("00" & Month(endDateFinancialYear), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(endDateFinancialYear), 2))
                Else
                    varSI.WriteLine("#RAR 0 " & Year(CDate(rsAccounts.Fields("FinancialYearFrom").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CDate(rsAccounts.Fields("FinancialYearFrom").Value)), 2) & " " & Year(CDate(rsAccounts.Fields("FinancialYearTo").Value)) & Strings.Right("00" & Month(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2) & Strings.Right("00" & Microsoft.VisualBasic.Day(CDate(rsAccounts.Fields("FinancialYearTo").Value)), 2))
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
    ' From frmOmsetn.12.vb: TransferGalbemex waits: BC30451 'strValgtDato' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.14.vb: CreateDevis waits: BC30456 'Brilato' is not a member of 'EconomyController'.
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
            dtmDate = New Date(Year(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Month(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Microsoft.VisualBasic.Day(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), overFrommid, overFromRid, 0)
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
                        Dim strRadStart As String = "20098010000000000780780780" & Strings.Right(New String("0", 6) & lngKundnummer, 6) & Strings.Right("00" & Year(dtmDate), 2) & Strings.Right("00" & Month(dtmDate), 2) & "00" & Strings.Right("00" & Microsoft.VisualBasic.Day(dtmDate), 2) & Strings.Left(lngAnvandarnummer & Space(10), 10) & Space(10)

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
    ' From frmOmsetn.15.vb: btnAgresso_Click waits: BC30002 Type 'EconomyController' is not defined.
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
                    Dim rowsFromJournalTable As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM Journal WHERE ID > " & lastAgressoExportId & " AND RID = " & pubCID & " AND (Hon <> 0 OR KODE = 22000 OR TechnicanAmount <> 0) Order by RefDato ASC, Dato", Nothing, Nothing, Nothing, 30, CommandType.Text)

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
    ' From frmOmsetn.16.vb: PerformAgressoExport waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.5.vb: GetDataForSIE waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.5.vb: OpenEvlevan waits: BC30455 Argument not specified for parameter 'lngLastExportID' of 'Private Function CheckEvlevanData(Dto1 As Date, Dto2 As Date, ByRef lngID1 As Integer, ByRef lngID2 As Integer, lngLastExportID As Integer, ByRef sqlWhere As String) As Short'.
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
    ' From frmOmsetn.6.vb: Omsetn_Load waits: BC30002 Type 'frmOverfor' is not defined.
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
    ' From frmOmsetn.6.vb: Command1_Click waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.6.vb: PrepareSIE waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.8.vb: Transfer waits: BC30456 'Bellaren_20' is not a member of 'ExternalServiceImplemenatation.ExternalServiceTypeID'.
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
						If DateDiff(DateInterval.Day, CDate(ora.Fields("RegDate").Value), Today) = 0 Then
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
							If CBool(DateDiff(DateInterval.Day, f_dato, CDate(ora.Fields("FinancialYearFrom").Value))) And DateDiff(DateInterval.Day, t_dato, CDate(ora.Fields("FinancialYearTo").Value)) Then
								If IsBellaren() Then
									ExtractFormat = ExternalServiceTypeID.Bellaren_20
								ElseIf ProgRegn11() Then
									ExtractFormat = ExternalServiceTypeID.CM_Connect_ECO
								Else
									ExtractFormat = ExternalServiceTypeID.XML_BAS
								End If
								ExtractBarTekst = ""
								sieResult = _opusGlobal.MainWebService.WriteSIETransactionFile(pubCID, CDate(ora.Fields("FinancialYearFrom").Value), CDate(ora.Fields("FinancialYearTo").Value), False, True, False, 0, "", "", ExtractFormat, ExtractBarTekst)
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

							f_dato = CDate(ora.Fields("FinancialYearFrom").Value)
							t_dato = CDate(ora.Fields("FinancialYearTo").Value)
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
						If DateDiff(DateInterval.Day, CDate(ora.Fields("RegDate").Value), Today) = 0 Then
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
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then financialYearToLine = CDate(ora.Fields("FinancialYearTo").Value)

							' An export runs only when this row's FinancialYearFrom differs
							' from the previous row's, and either t_dato is still empty or
							' FinancialYearTo differs too. CDate("00:00:00") is the default
							' DateTime, which t_dato holds before the first row and after a
							' row with NULL FinancialYearTo.
							If CBool(DateDiff(DateInterval.Day, f_dato, CDate(ora.Fields("FinancialYearFrom").Value))) And _
							(CDate(t_dato) = CDate("00:00:00") Or (CDate(t_dato) <> CDate("00:00:00") And DateDiff(DateInterval.Day, t_dato, financialYearToLine))) Then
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
									pubCID, CDate(ora.Fields("FinancialYearFrom").Value), financialYearToLine, True, False, True, clinicNo,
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

							f_dato = CDate(ora.Fields("FinancialYearFrom").Value)
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then
								t_dato = CDate(ora.Fields("FinancialYearTo").Value)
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
    ' From frmOmsetn.9.vb: TransSIE waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.9.vb: VelgPB_Click waits: BC30451 'HentData' is not declared. It may be inaccessible due to its protection level.
    Private Sub VelgPB_Click(eventSender As Object, eventArgs As EventArgs) Handles VelgPB.Click

        HentData(False, False, False, 0, 0, 0, Nothing, Nothing, Nothing, 0, False, False)
        ' Cleared after every fetch.
        _isAuthenticated = False
    End Sub
    ' From frmOmsetn.vb: cmdHistorik_Click waits: BC30002 Type 'frmOverfor' is not defined.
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
    ' From frmOmsetn.13.vb: CreateEconomyFile waits: BC30451 'CreateSIE' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.15.vb: PerformAgressoExport waits: BC30057 Too many arguments to 'Private Sub PerformAgressoExport(idOfLastExportedJournalRow As Integer, idOfFirstJournalRowToExport As Integer, idOfLastJournalRowToExport As Integer, startDate As Date, endDate As Date)'.
    ''' <summary>
    ''' This overload passes the current time as the transaction date.
    ''' </summary>
    Private Sub PerformAgressoExport(ByVal idOfLastExportedJournalRow As Integer, ByVal idOfFirstJournalRowToExport As Integer, ByVal idOfLastJournalRowToExport As Integer, ByVal startDate As DateTime, ByVal endDate As DateTime)
        PerformAgressoExport(idOfLastExportedJournalRow, idOfFirstJournalRowToExport, idOfLastJournalRowToExport, startDate, endDate, DateTime.Now)
    End Sub
    ' From frmOmsetn.16.vb: RunAutomaticAgressoReport waits: BC30451 'Omsetn_Load' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.4.vb: cmdEvlevan_Click waits: BC30451 'OpenEvlevan' is not declared. It may be inaccessible due to its protection level.
	Private Sub cmdEvlevan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvlevan.Click
		OpenEvlevan(True, False)
		_isAuthenticated = False
	End Sub
    ' From frmOmsetn.7.vb: OverførPB_Click waits: BC30451 'Transfer' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.16.vb: AutomaticEcoReport waits: BC30451 'OverførPB_Click' is not declared. It may be inaccessible due to its protection level.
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
    ' From frmOmsetn.16.vb: RunAutomaticEcoReport waits: BC30451 'AutomaticEcoReport' is not declared. It may be inaccessible due to its protection level.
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
End Class
