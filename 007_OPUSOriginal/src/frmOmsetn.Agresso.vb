' Turns journal rows into accounting export lines and drives the Agresso export from this form.
' Small helper functions each take one journal row's code, customer number, amounts and VAT rate
' and return its share of one kind of amount: fee, technician, material sales, VAT or SFU.
' CreateSIEProvider adds these shares up for each BID and writes one negated #TRANS line per group
' through PrintLineToSIE. It reads through AdoConExp, the connection that btnAgresso_Click reopens
' before exporting. That handler finds the distinct dates of the journal rows not yet exported and
' calls PerformAgressoExport once per date. It then refreshes the view with HentData and saves
' SisteID as the last exported row, using the shared flags performingAgressoExport and
' showingResultOfAgressoExport.
Imports Infragistics.Win.Printing
Imports Rallavik.BusinessLogic.Controllers
Imports Rallavik.BusinessLogic.Mapping.Units
Imports Rallavik.BusinessLogic.Mapping
Imports System.Linq
Imports Rallavik.BusinessLogic.Models


Partial Public Class frmOmsetn

    Inherits OPUS.UI.General.frmBase





    ''' <summary>
    ''' Returns a row's fee share minus its technician share. Most codes count only when the
    ''' customer number is neither -32000 nor -32001; code 24100 counts for any customer. Example:
    ''' customer 5, code 23500, amount 100, technician amount 30. The code passes the &gt;= 23000
    ''' test, so 100 is added, and GetTechnicanAmount returns 30 because the code lies between 10000
    ''' and 30000, giving 70. With code 27500 the technician share is the full amount, so the result
    ''' is 0.
    ''' </summary>
    Private Function GetFeeAmount(ByVal lngCustomerNo As Long, ByVal lngKode As Long, ByVal dblAmount As Double, ByVal lngCodeX As Long, ByVal dblTechnicanAmount As Double) As Double
        ' Starts at 0 on each call, so the function returns only one row's contribution; the
        ' caller does the summing.
        Dim dblSumFraXls As Double
        If (lngCustomerNo <> -32000 And _
        lngCustomerNo <> -32001) _
        Or lngKode = 24100 Then
            ' The listed codes add no fee, but the technician share below is still subtracted from
            ' them.
            Select Case lngKode
                Case 2400, 3000, 7500, 7501, _
                25200, 29387, 32003, 32004
                Case Else
                    If ((lngKode = 32001 Or lngKode = 32000) And _
                    (lngCodeX <> -1)) Then
                        ' Subtracting the negated amount adds it. A CodeX of -1 falls through to
                        ' the ElseIf instead, where 32000 and 32001 also pass the >= 23000 test.
                        dblSumFraXls = dblSumFraXls - (dblAmount * -1)
                    ElseIf (lngKode >= 23000) Or _
                    ((lngKode >= 3000) And (lngKode < 3200)) Or _
                    ((lngKode >= 21000) And (lngKode < 21100)) Or _
                    (lngKode = 22100) Or _
                    (lngKode = 22850) Then
                        dblSumFraXls = dblSumFraXls + dblAmount
                    End If
            End Select

        End If

        ' Runs for every row, including rows skipped above, so a row can give a negative fee
        ' share.
        dblSumFraXls = dblSumFraXls - GetTechnicanAmount(lngKode, dblAmount, dblTechnicanAmount)

        GetFeeAmount = dblSumFraXls

    End Function

    ''' <summary>
    ''' Returns the negated Hon for codes 2200 and 2300, or the negated FaktHon for code 22000. This
    ''' applies only when the customer number is -32000 or -32001. Any other input reaches End
    ''' Function and returns the Double default of 0.
    ''' </summary>
    Private Function GetSFUAmount(ByVal customerNo As Long, ByVal kode As Long, ByVal hon As Double, ByVal faktHon As Double) As Double

        If customerNo = -32000 OrElse customerNo = -32001 Then
            Select Case kode
                Case 2200, 2300
                    Return -hon
                Case 22000
                    Return -faktHon
            End Select
        End If
    End Function

    ''' <summary>
    ''' Same customer check as GetSFUAmount, but code 22000 yields FaktHon as it is, and codes
    ''' 32001, 32005 and 32010 yield the negated Hon. Every other case returns 0.
    ''' </summary>
    Private Function GetSFUNotInvoicedAmount(ByVal customerNo As Long, ByVal kode As Long, ByVal hon As Double, ByVal faktHon As Double) As Double

        If customerNo = -32000 OrElse customerNo = -32001 Then
            Select Case kode
                Case 22000
                    Return faktHon
                Case 32001, 32005, 32010
                    Return -hon
            End Select
        End If
    End Function

    ''' <summary>
    ''' Code 27500 or 29397 takes the whole amount. Other codes strictly between 9999 and 30000 take
    ''' the separate technician amount instead. Everything else gives 0.
    ''' </summary>
    Private Function GetTechnicanAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal dblTechnicanAmount As Double) As Double
        Dim dblSumTekXls As Double
        If lngKode = 27500 Or lngKode = 29397 Then
            dblSumTekXls = dblSumTekXls + dblAmount
        ElseIf lngKode > 9999 And lngKode < 30000 Then
            dblSumTekXls = dblSumTekXls + dblTechnicanAmount
        End If
        GetTechnicanAmount = dblSumTekXls
    End Function

    ''' <summary>
    ''' Counts an amount only for code 25200, and only when the row's VAT rate equals the rate asked
    ''' for. The caller asks for 0, 12 or 25, so a row with rate 12 lands only in the
    ''' MaterialSalesAmount12 total. The comparison is exact Double equality.
    ''' </summary>
    Private Function GetSalesAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal dataRowMvaSats As Double, ByVal soughtMvaSats As Double) As Double
        Dim dblSumSalgGXls As Double
        If lngKode = 25200 Then
            If (dataRowMvaSats = soughtMvaSats) Then
                dblSumSalgGXls = dblSumSalgGXls + dblAmount
            End If
        End If
        GetSalesAmount = dblSumSalgGXls
    End Function

    ''' <summary>
    ''' Returns the amount only when the row's code equals soughtKode, otherwise 0. The caller
    ''' passes 7500 for patient treatment VAT and 7501 for insurance treatment VAT.
    ''' </summary>
    Private Function GetVatAmount(ByVal lngKode As Long, ByVal dblAmount As Double, ByVal soughtKode As Integer) As Double
        Dim dblSumMVAXLS As Double
        If lngKode = soughtKode Then
            dblSumMVAXLS = dblSumMVAXLS + dblAmount
        End If
        GetVatAmount = dblSumMVAXLS
    End Function


    ''' <summary>
    ''' Maps the numeric employee type 1 to 7 to a Swedish role title; any other value, including 0,
    ''' returns "Övrigt".
    ''' </summary>
    Private Function GetEmployeeType(ByVal intEmployeeType As Integer) As String

        Select Case intEmployeeType
            Case 5
                GetEmployeeType = "Administratör"
            Case 3
                GetEmployeeType = "Tandhygienist"
            Case 2
                GetEmployeeType = "Tandsköterska"
            Case 1
                GetEmployeeType = "Tandläkare"
            Case 7
                GetEmployeeType = "Ortodontist"
            Case 4
                GetEmployeeType = "Receptionist"
            Case 6
                GetEmployeeType = "Specialist"
            Case Else
                GetEmployeeType = "Övrigt"
        End Select

    End Function





    ''' <summary>
    ''' Writes one indented #TRANS line: the external number of the account for
    ''' economyInternalAccountNo, an object list in braces, and the amount. The object list holds
    ''' the optional cost center, then "4" with the employee number and "22" with the numeric
    ''' employee type. strEmployeeType does not appear in the line.
    ''' </summary>
    Private Sub PrintLineToSIE(ByRef fileWriterSE As IO.StreamWriter, _
                               ByVal objAccounts As clsAccounts, _
                               ByVal economyInternalAccountNo As EconomiAccountInternNo, _
                               ByVal dblAmount As Double, _
                               ByVal strEmployeeNo As String, _
                               ByVal intEmployeeType As Integer, _
                               ByVal strEmployeeType As String, _
                               ByVal strCostCenter As String)

        ' A non-empty cost center gets a trailing space so it stays apart from the "4" that
        ' follows. A blank one adds nothing, so the list starts directly with "4".
        If (String.IsNullOrEmpty(strCostCenter.Trim)) Then
        Else
            strCostCenter = strCostCenter & " "
        End If
        If (makeMapping) Then

            ' The amount is formatted with two decimals, then any comma is turned into a period.
            ' This keeps the output culture-independent: under a decimal-comma culture, 1234.5
            ' becomes "1234,50" and then "1234.50". Negative amounts keep their minus sign.
            fileWriterSE.WriteLine("    #TRANS " & objAccounts.Item(economyInternalAccountNo).ExternNo & " " & "{" & strCostCenter & """4"" """ & strEmployeeNo & """ ""22"" """ & intEmployeeType & """} " & Replace(Format(dblAmount, "###0.00"), ",", "."))

        Else

            fileWriterSE.WriteLine("    #TRANS " & objAccounts.Item(economyInternalAccountNo).ExternNo & " " & "{" & strCostCenter & """4"" """ & strEmployeeNo & """ ""22"" """ & intEmployeeType & """} " & Replace(Format(dblAmount, "###0.00"), ",", "."))

        End If
    End Sub
    ''' <summary>
    ''' Writes the #TRANS lines for one account type (typeOfInternNo) and one day (dtmTrans). It
    ''' selects journal rows from the chosen export batch and sorts them by BID. It adds up each
    ''' row's share from the helper that matches the account type. Each time BID changes, and once
    ''' more at the end, it writes the negated total if that total is not zero.
    ''' </summary>
    Private Sub CreateSIEProvider(ByRef fileWriterSE As IO.StreamWriter, ByVal lngTransferID As Long, ByVal typeOfInternNo As EconomiAccountInternNo, ByVal objAccounts As clsAccounts, ByVal dtmTrans As DateTime, ByVal strCostcenter As String, ByVal startDateFinancialYear As DateTime, ByVal endDateFinancialYear As DateTime, ByVal lngSIEExportID As Long)
        Dim rsJournal As ADODB.Recordset
        Dim sqlStatement As String

        Dim lngBID As Long
        Dim dblAmount As Double
        Dim lngJournalRecordNo As Long
        Dim blnHasGroup As Boolean

        Dim strEmployeeNo As String
        Dim intEmployeeType As Main.EmployeeType

        sqlStatement = "SELECT CustomerNo, Kode, OrgKode, CodeX, Hon, FaktHon, TechnicanAmount, MvaSats, Bid, EmployeeNo, OptionalEmployeeNo, EmployeeType " & _
                        "FROM Journal " & _
                            "LEFT JOIN CustomerActor ON Journal.PID = CustomerActor.ActorID " & _
                            "LEFT JOIN Employee ON Employee.EmployeeLicenseID = Journal.BID "

        ' Three ways to choose a batch, in priority order. A positive lngTransferID takes every
        ' batch that transfer holds. Otherwise a positive lngSIEExportID takes that single batch.
        ' Otherwise the query takes this company's batches that have no Exported_ID yet.
        If lngTransferID > 0 Then
            sqlStatement += " WHERE EcoExport_ID IN (SELECT DISTINCT EcoExport_ID FROM EcoExportItem WHERE Exported_ID = " & lngTransferID & ")  "
        ElseIf lngSIEExportID > 0 Then
            sqlStatement += "  WHERE EcoExport_ID = " & lngSIEExportID & "   "
        Else
            sqlStatement += "  WHERE EcoExport_ID IN (SELECT DISTINCT EcoExport_ID FROM EcoExportItem LEFT JOIN EcoExport On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID WHERE Company_ID = " & pubCID & " AND Exported_ID IS NULL)   "
        End If

        ' A row belongs to the day through RefDato when RefDato is set, and through Dato
        ' otherwise, from 00:00:00 to 23:59:59. The ORDER BY BID is needed for the grouping below.
        ' Without it, rows with the same BID could be split into several #TRANS lines.
        sqlStatement += " AND ((RefDato IS NULL AND " & _
                            "Dato >= " & DataKonv.sqlDato(dtmTrans, , "00:00:00") & " AND " & _
                            "Dato <= " & DataKonv.sqlDato(dtmTrans, , "23:59:59") & ") " & _
                            " OR (RefDato IS NOT NULL AND " & _
                            "RefDato >= " & DataKonv.sqlDato(dtmTrans, , "00:00:00") & " AND " & _
                            "RefDato <= " & DataKonv.sqlDato(dtmTrans, , "23:59:59") & ")) " & _
                            "ORDER BY BID"

        rsJournal = New ADODB.Recordset
        rsJournal.Open(sqlStatement, AdoConExp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


        If Not rsJournal.EOF Then
            Do Until rsJournal.EOF = True
                ' blnHasGroup starts as False, so the first row never flushes a group.
                If blnHasGroup Then
                    ' A change of BID ends the previous group. The employee values still come from
                    ' that group's last row here, because they are only updated after this flush.
                    If (lngBID <> rsJournal.Fields("BID").Value) Then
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

                                    ' The total is negated before writing, so a positive sum of
                                    ' shares goes out as a negative transaction amount. Account
                                    ' types not in this list are never written.
                                    dblAmount = dblAmount * -1
                                    PrintLineToSIE(fileWriterSE, objAccounts, typeOfInternNo, dblAmount, strEmployeeNo, intEmployeeType, GetEmployeeType(intEmployeeType), strCostcenter)

                            End Select

                        End If
                        ' Reset happens even when nothing was written, so a zero group never
                        ' carries over into the next BID.
                        dblAmount = 0
                    End If
                End If

                lngBID = rsJournal.Fields("BID").Value
                blnHasGroup = True
                ' OptionalEmployeeNo takes priority. Only when it is blank does the code fall back
                ' to EmployeeNo, padded to four characters, so "7" becomes "0007".
                strEmployeeNo = NotDBNullString(rsJournal.Fields("OptionalEmployeeNo").Value)
                If (String.IsNullOrWhiteSpace(strEmployeeNo)) Then
                    strEmployeeNo = NotDBNullString(rsJournal.Fields("EmployeeNo").Value)
                    strEmployeeNo = strEmployeeNo.PadLeft(4, "0"c)
                End If
                strEmployeeNo = Trim(strEmployeeNo)
                intEmployeeType = CType(DataKonv.IkkeNullTall(rsJournal.Fields("EmployeeType").Value), Main.EmployeeType)

                ' Only one helper runs per call, chosen by typeOfInternNo. Account types not
                ' listed here add nothing, so they never produce a line.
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

                rsJournal.MoveNext()

                ' After the last row there is no next BID to trigger a flush. The final group is
                ' therefore written here, with the same negation and the same list of account
                ' types as above.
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

        ' The recordset is closed here, but AdoConExp is left open for the caller to reuse.
        rsJournal.Close()
        rsJournal = Nothing

    End Sub
    ''' <summary>
    ''' Both print menu items call Utskrift with False as the first argument; only the second flag
    ''' differs between them.
    ''' </summary>
    Private Sub ToolStripMenuHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuHorizontal.Click

        Utskrift(False, True)

    End Sub
    Private Sub ToolStripMenuLandscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuLandscape.Click

        Utskrift(False, False)

    End Sub
    ''' <summary>
    ''' Runs the Agresso export by hand or automatically. When IsAutomaticAgressoExport is set,
    ''' every message goes to the Agresso log instead of a dialog, and the confirmation question is
    ''' skipped.
    ''' </summary>
    Private Sub btnAgresso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgresso.Click

        Dim economyController As New EconomyController()
        Dim settingController As New SettingController()
        Dim lastAgressoExportId As Integer

        ' Both of these are shared form state. The flag marks that an export is running, and the
        ' counter is read after the per-date exports to decide what to report.
        performingAgressoExport = True
        _numberOfExportedAgressoFiles = 0

        Cursor.Current = Cursors.WaitCursor

        Dim folderPathAgresso As String = settingController.GetSetting(SettingKey.GlobalExportPath, SettingOwnerType.Global).ToString()
        ' Without an export folder nothing is exported, and the handler returns before any
        ' connection is opened.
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
        ' In automatic mode MsgRetVal keeps its default value, but the OrElse below lets the
        ' export go ahead anyway.
        If (IsAutomaticAgressoExport = False) Then
            MsgRetVal = MessageBox.Show(message, "", MessageBoxButtons.YesNo)
        End If

        If IsAutomaticAgressoExport OrElse MsgRetVal = Windows.Forms.DialogResult.Yes Then

            ' Any earlier export connection is closed before being replaced, unless it is the
            ' shared AdoCon itself. The new connection copies AdoCon's connection string and uses
            ' the form's command timeout, so export queries run on their own connection.
            If AdoConExp IsNot Nothing AndAlso AdoConExp IsNot AdoCon AndAlso AdoConExp.State <> ADODB.ObjectStateEnum.adStateClosed Then
                AdoConExp.Close()
            End If
            AdoConExp = New ADODB.Connection
            AdoConExp.ConnectionString = AdoCon.ConnectionString
            AdoConExp.CommandTimeout = _adoCommandTimeout

            AdoConExp.Open()

            Try

                ' lastAgressoExportId is the journal ID that the new export starts after.
                ' FinnOvfDatoer must return non-zero for the export to go ahead.
                lastAgressoExportId = HentSisteOvfID()

                If FinnOvfDatoer(Nothing, Nothing, lastAgressoExportId) <> 0 Then

                    ' Takes this company's journal rows after that ID that have a non-zero Hon,
                    ' code 22000 or a non-zero technician amount. The lowest and highest IDs among
                    ' them become the export range.
                    Dim rowsFromJournalTable As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM Journal WHERE ID > " & lastAgressoExportId & " AND RID = " & pubCID & " AND (Hon <> 0 OR KODE = 22000 OR TechnicanAmount <> 0) Order by RefDato ASC, Dato", Nothing, Nothing, Nothing, 30, CommandType.Text)

                    If rowsFromJournalTable.Tables(0).Rows.Count > 0 Then

                        Dim idOfFirstJournalRowToExport As Integer = rowsFromJournalTable.Tables(0).AsEnumerable().Select(Function(n) CInt(n.Item("ID"))).Min()
                        Dim idOfLastJournalRowToExport As Integer = rowsFromJournalTable.Tables(0).AsEnumerable().Select(Function(n) CInt(n.Item("ID"))).Max()

                        ' Find the different RefDato
                        Dim datesToExport As List(Of String) = New List(Of String)()

                        Dim refDatoFixed As DateTime
                        Dim refDatoFixedString As String
                        Dim dateString As String

                        ' Collects each distinct day as "yyyy-MM-dd", taken from RefDato when it
                        ' is set and from Dato otherwise. This matches the day filter in
                        ' CreateSIEProvider.
                        For Each journalRow As DataRow In rowsFromJournalTable.Tables(0).Rows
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

                        ' The yyyy-MM-dd format sorts as text in date order. For example,
                        ' "2019-12-31" comes before "2020-01-02", so the first and last entries
                        ' are the earliest and latest days.
                        datesToExport.Sort()

                        For Each refDato As String In datesToExport

                            ' Runs one export per day, with the same date as both the start and
                            ' the end. The five-argument overload below would pass DateTime.Now as
                            ' the last date instead.
                            PerformAgressoExport(lastAgressoExportId, idOfFirstJournalRowToExport, idOfLastJournalRowToExport, CDate(refDato), CDate(refDato), CDate(refDato))

                        Next

                        ' Checking chkVisDag while showingResultOfAgressoExport is True makes the
                        ' view show data per day for the exported range.
                        showingResultOfAgressoExport = True
                        chkVisDag.CheckState = CheckState.Checked

                        Dim typeAgr As Boolean = 0
                        Dim Converted As Boolean = 0
                        Dim dryRunOrPrint As Boolean = 0

                        Dim firstIdToExport As Integer = idOfFirstJournalRowToExport
                        Dim lastIdToExport As Integer = idOfLastJournalRowToExport
                        Dim infoColumnId As Integer = 0
                        Dim firstDateInSelection As Date = datesToExport(0)
                        Dim lastDateInSelection As Date = datesToExport(datesToExport.Count - 1)
                        Dim startOfWeekList As List(Of Integer) = Nothing


                        ' The ID range and the first and last exported days go into HentData. The
                        ' two IDs are copied back from the locals afterwards.
                        HentData(typeAgr, Converted, dryRunOrPrint, firstIdToExport, lastIdToExport, infoColumnId, firstDateInSelection, lastDateInSelection, startOfWeekList, 0, False, False)


                        idOfLastJournalRowToExport = lastIdToExport
                        idOfFirstJournalRowToExport = firstIdToExport


                        ' SisteID is stored as the company's last exported journal row, so the
                        ' next run starts its query after it.
                        settingController.SaveSetting(SettingKey.IdOfLastExportedJournalRow, SettingOwnerType.Company, SisteID)

                        ' Whether a result message or a "no rows" warning appears depends on how
                        ' many files the per-date exports produced, not on how many journal rows
                        ' were found.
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
                ' A transaction is rolled back only when bTransactionStarted shows one is open on
                ' AdoConExp; the connection itself stays open.
                If bTransactionStarted Then
                    AdoConExp.RollbackTrans()
                End If
            End Try

        Else
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Both flags are cleared only on this path; the early returns above skip this step.
        showingResultOfAgressoExport = False
        performingAgressoExport = False

    End Sub

    ''' <summary>
    ''' Convenience overload that passes DateTime.Now as the sixth argument.
    ''' </summary>
    Private Sub PerformAgressoExport(ByVal idOfLastExportedJournalRow As Integer, ByVal idOfFirstJournalRowToExport As Integer, ByVal idOfLastJournalRowToExport As Integer, ByVal startDate As DateTime, ByVal endDate As DateTime)
        PerformAgressoExport(idOfLastExportedJournalRow, idOfFirstJournalRowToExport, idOfLastJournalRowToExport, startDate, endDate, DateTime.Now)
    End Sub

End Class
