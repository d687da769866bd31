Option Strict Off
Option Explicit On
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.UserMessage
Imports OPUS.Data.Main
Imports System.Data.SqlClient
Imports System.Linq

''' <summary>
''' Form that lists earlier exports or transfers in the date range SSDate to SSDate2 and acts on the
''' row selected in DV. Depending on which of IsBellaren, IsEconomyTypeSie, IsEconomyTypePresident
''' and the ProgRegn checks hold, it can recreate a file, send it again, save it to disk, print a
''' report, undo the latest file or change a status. Load decides which buttons and extra columns
''' exist. The loader methods then write cells by index or by column name, so the column layout
''' built in Load must match what each loader writes.
''' </summary>
Friend Class frmOverfor
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Dereferenced without a null check by cmdFile (CreateDevis, CreateSIE, CreateSIEFromSExport)
    ''' and by cmdOK (msOverforingsId), so it must be assigned before those buttons are used.
    ''' </summary>
    Public formOmsetn As frmOmsetn
    ''' <summary>
    ''' Stays Nothing until Load creates it. cmdSavetoFile uses it to store the chosen folder, so it
    ''' needs Load to have run.
    ''' </summary>
    Private _setting As OPUS.Global.OpusSetting = Nothing
    Private _opusGlobal As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
    ''' <summary>
    ''' When True and the mode is President or SIE, Load sets the status filter and a start date of
    ''' 1 January of the current year, then fills DV at once without waiting for cmdGet.
    ''' </summary>
    Private isPreLoaded As Boolean
    Private fromDate As DateTime


    ''' <summary>
    ''' The flag is kept for Load, which reads it after the designer has created the controls.
    ''' </summary>
    Public Sub New(ByVal isPreLoaded As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.isPreLoaded = isPreLoaded
    End Sub
    

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Undoes the newest export file for company pubCID. Inside one transaction it clears
    ''' Exported_ID on every EcoExportItem pointing at that file, deletes the FileEcoExport row and
    ''' commits, so the items are picked up again by the next file run. It then reloads the list.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        On Error GoTo errHandler
        Dim strSQL As String
        Dim MyTrans As ADODB.Connection
        Dim MyRec As ADODB.Recordset
        Dim strErr As String

        If ShowWarningQuestion("Er du sikker på at du vil angre siste overføring til fil?" & vbCrLf & "Data som angres tas med i neste oppretting av fil.") = DialogResult.Yes Then
            MyTrans = New ADODB.Connection

            MyTrans.ConnectionString = AdoCon.ConnectionString
            ' Timeout in seconds for commands run on this connection, which includes the UPDATE of
            ' EcoExportItem.
            MyTrans.CommandTimeout = 200

            MyTrans.Open()
            ' Both the UPDATE and the recordset delete run on MyTrans, so either both take effect
            ' or the error handler rolls both back.
            MyTrans.BeginTrans()

            ' Hentes ID på siste fil
            strSQL = "SELECT TOP 1 FileEcoExportID FROM FileEcoExport WHERE Company_ID = " & pubCID & " ORDER BY FileDate DESC"
            MyRec = New ADODB.Recordset
            MyRec.Open(strSQL, MyTrans, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' If the company has no file, nothing is changed, but the empty transaction is still
            ' committed and the list refreshed.
            If MyRec.EOF = False Then
                ' Items are detached before their file row is removed, so no EcoExportItem is left
                ' pointing at a deleted file ID.
                MyTrans.Execute("UPDATE EcoExportItem SET Exported_ID = NULL WHERE Exported_ID = " & MyRec.Fields("FileEcoExportID").Value)
                ' The recordset was opened with an optimistic lock on MyTrans, so Delete plus
                ' Update removes the row inside the same open transaction.
                MyRec.Delete()
                MyRec.Update()
            End If
            MyRec.Close()
            MyRec = Nothing

            MyTrans.CommitTrans()
            MyTrans.Close()
            MyTrans = Nothing

            GetEcoExportSIEXml()

        End If

        Exit Sub
errHandler:
        ' The text is captured first, because the following On Error statement resets Err and the
        ' description would be lost.
        strErr = Err.Description
        ' Any cleanup call may fail, for example when the error happened before MyRec was created
        ' or the transaction began, so failures here are ignored and the original message is still
        ' shown.
        On Error Resume Next
        MyRec.Close()
        MyRec = Nothing
        MyTrans.RollbackTrans()
        MyTrans.Close()
        MyTrans = Nothing
        ShowError(Me, strErr)
    End Sub

    ''' <summary>
    ''' Recreates the file for the selected row; with no row selected it does nothing. The generator
    ''' is chosen in a fixed order: the web service for ProgRegn10 or ProgRegn11, CreateDevis for
    ''' ProgRegn5 without SIE_export access, EconomyController for SIE with Acos, and otherwise the
    ''' SIE creators on formOmsetn.
    ''' </summary>
    Private Sub cmdFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFile.Click
        Dim intRetVal As Integer
        Dim strFakturaNr As Object = Nothing


        ' Create and empty file if nessessary
        If DV.SelectedRows.Count > 0 Then

            ' Cell 1 holds the ID that every loader writes and that Load labels "ID".
            strFakturaNr = DV.SelectedRows.Item(0).Cells.Item(1).Value

            If ProgRegn10() Or ProgRegn11() Then

                ' The service returns 0 on success and a negative code for each failure; each
                ' known code is mapped to its own message below.
                intRetVal = _opusGlobal.MainWebService.ReWriteSIETransactionFile(CStr(strFakturaNr), False, True, False, 0, "", "")

                Select Case intRetVal
                    ' Code -1000 means there was nothing to transfer. The text depends on
                    ' GlbUseKasseDagbok because, in that setup, a transfer to the cash journal has
                    ' to happen first.
                    Case -1000
                        If GlbUseKasseDagbok Then
                            ShowWarning(Me, "Det finns inga linjer i kassadagbok att överföra till driftsregnskap." & vbCrLf & _
                                    "Gör först en överföring till kassadagbok.")
                        Else
                            ShowWarning(Me, LoadResString(3358))

                        End If ' GlbUSeKASSEDagbok
                    Case -1001
                        ShowError(Me, "Det er ikke angitt mappe for lagring av eksportfilen")
                    Case -1002
                        ShowError(Me, "Kan ikke opprette ID til filen")
                    Case -1003
                        ShowError(Me, "Feil ved skriving av XML-fil til disken")
                    Case -1004
                        ShowError(Me, "Kan ikke hente filnavn")
                    Case -1005
                        ShowError(Me, "Feil ved lesing for eksport")
                    Case -1006
                        ShowError(Me, "Feil ved oppdatering av Exported_ID")
                    Case -1007
                        ShowError(Me, "Feil ved lesing for å hente neste FileNo i FileEcoExport")
                    Case -1008
                        ShowError(Me, "Feil ved oppdatering av FileEcoExport")
                    Case -1009
                        ShowError(Me, "Brukeren har avbrutt operasjonen")
                    Case 0
                        ShowInformation(Me, LoadResString(9246)) ' Det är skapad en Xml-fil vid namn Cxxxxx.xml (där xxxxx är Klinikens id).
                    ' Any code not listed is shown as a number, so new service codes still reach
                    ' the user.
                    Case Else
                        ShowError(Me, "Fel " & intRetVal)
                End Select
            Else
                If ProgRegn5() And Not _opusGlobal.App.Permission.HasAccess(OPUS.Main.Entity.Invoice, OPUS.Main.Permission.SIE_export) Then

                    ' Takes the ID and the date from cell 0 of the selected row. Return 1 means
                    ' created, 2 means cancelled by the user, and any other value means failure.
                    intRetVal = formOmsetn.CreateDevis(CStr(strFakturaNr), CDate(DV.SelectedRows(0).Cells(0).Value))
                    If intRetVal = 1 Then
                        ShowInformation(Me, "Filen är skapad")
                    ElseIf intRetVal = 2 Then
                        ShowInformation(Me, "Åtgärden avbröts av användaren")
                    Else
                        ShowError(Me, "Det gick ej att skapa filen")
                    End If
                Else
                    If IsEconomyTypeSie() And _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then

                        ' Read by column name colID rather than by index, so this path depends on
                        ' that designer column.
                        Dim id As Integer = CType(DV.SelectedRows(0).Cells("colID").Value, Integer)
                        Dim exportNo As String = Nothing
                        Dim eco As New EconomyController
                        Dim setting As New OPUS.Global.OpusSetting(False)
                        ' Taken from global setting (8600, 1) and passed through CInt, so a value
                        ' that is not numeric throws here.
                        eco.SpecialCounty = CInt(setting.GetSetting(8600, 1, OPUS.Main.SettingType.Global))

                        ' Inside this branch SIE and Acos already hold, so only IsKI decides
                        ' whether colExportNo is read; otherwise exportNo stays Nothing.
                        If _opusGlobal.IsKI AndAlso IsEconomyTypeSie() AndAlso _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then
                            exportNo = CType(DV.SelectedRows(0).Cells("colExportNo").Value, String)
                        End If

                        Dim eco3 As Boolean = eco.ReCreateFile(id, exportNo)

                        If eco3 = True Then
                            Dim f As New SettingController
                            ' The folder shown in the message is read from setting (9000, 17).
                            Dim set1 As String = f.GetSetting(9000, 17).ToString()
                            MessageBox.Show("Filen har skapats och sparats i mappen " & set1)
                        Else
                            MessageBox.Show("Det gick ej att skapa filen")
                        End If
                    Else
                        ' Load adds colTableName only for the SIE economy type, and
                        ' GetSExportAndEcoExport fills it with "SExport" or "FileEcoExport". Only
                        ' rows from the SExport table use CreateSIEFromSExport.
                        If DV.SelectedRows(0).Cells("colTableName").Value = "SExport" Then
                            intRetVal = formOmsetn.CreateSIEFromSExport(CStr(strFakturaNr), Nothing, Nothing, False)
                        Else
                            intRetVal = formOmsetn.CreateSIE(CStr(strFakturaNr), CStr(strFakturaNr), Nothing, Nothing, True, 0, False)
                        End If

                        ' CreateSIE and CreateSIEFromSExport use the same result codes as
                        ' CreateDevis: 1 created, 2 cancelled, anything else failed.
                        If intRetVal = 1 Then
                            ShowInformation(Me, "Filen är skapad")
                        ElseIf intRetVal = 2 Then
                            ShowInformation(Me, "Åtgärden avbröts av användaren")
                        Else
                            ShowError(Me, "Det gick ej att skapa filen")
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Picks the loader that matches the mode. The checks run in a fixed order, so IsBellaren wins
    ''' over everything and SIE wins over the ProgRegn checks. President mode depends on the SieXML
    ''' flag of the company's account.
    ''' </summary>
    Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
        If IsBellaren() Then
            GetEcoExportSIEXml()
        Else
            If IsEconomyTypeSie() Then
                If _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then
                    GetEcoExport()
                Else
                    GetSExportAndEcoExport()
                End If
            Else
                If ProgRegn10() Or ProgRegn11() Then
                    GetEcoExportSIEXml()
                Else
                    If ProgRegn9() Then
                        GetEcoExport()
                    ElseIf ProgRegn5() Then
                        GetSwedish()
                    Else

                        If IsEconomyTypePresident() Then

                            Dim account As New clsAccounts
                            ' Loads the account of company pubCID so that its SieXML flag can pick
                            ' between the SIE XML list and the SExport list.
                            account.GetByAccountingID(pubCID)

                            If account.SieXML Then
                                GetEcoExportSIEXml()
                            Else
                                GetSwedish()
                            End If
                        Else
                            GetSwedish()
                        End If
                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Outside ProgRegn10, stores the selected transfer ID on formOmsetn for later use and tells
    ''' the user so. The form closes whether or not a row was selected.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim strOverfor As Object
        ' Kun om vi ar KKI
        If Not ProgRegn10() Then
            strOverfor = Nothing
            If DV.SelectedRows.Count > 0 Then
                strOverfor = DV.SelectedRows(0).Cells(1).Value
                ShowInformation(Me, LoadResString(3364)) ' denna överföring är markerad att användas vid "Uttag av omsättning".
                ' Convert.ToString turns an empty cell value into an empty string rather than
                ' failing.
                formOmsetn.msOverforingsId = System.Convert.ToString(strOverfor)
            End If
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the layout for the current mode. Translate runs first, so the button texts set later
    ''' (Close, Show report) override the resource texts it loads. The extra columns are added in
    ''' the order the loaders expect: index 2 and 3 after colDate and colID.
    ''' </summary>
    Private Sub frmOverfor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()

        ' Hidden by default; only the President/SIE, Bellaren and ProgRegn11 branches show them
        ' again.
        cmdSavetoFile.Visible = False
        cmdSendAgain.Visible = False

        If IsBellaren() Then
            Width = 1100
            Height = 600
            cmdCreateReport.Top = cmdSendAgain.Top
            cmdCreateReport.Left = cmdSendAgain.Left - 100
        Else
            ' President and SIE share the narrower layout and fixed widths for colDate and colID.
            ' Each then adds its own columns at indexes 2 and 3.
            If IsEconomyTypePresident() Or IsEconomyTypeSie() Then
                Me.Width = 620
                DV.Columns("colDate").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DV.Columns("colDate").Width = 120
                DV.Columns("colID").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                DV.Columns("colID").Width = 50

                If IsEconomyTypePresident() Then

                    ' colStatus must be index 2 and colResponse index 3, because
                    ' GetEcoExportSIEXml writes status and response by those indexes in President
                    ' mode. DV_CellFormatting and DV_CellMouseClick read colStatus by name.
                    DV.Columns.Add("colStatus", "Status")
                    DV.Columns("colStatus").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DV.Columns("colStatus").Width = 50

                    DV.Columns.Add("colResponse", "Svar")
                    DV.Columns("colResponse").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DV.Columns("colResponse").Width = 300

                ElseIf IsEconomyTypeSie() Then

                    ' colFileNo (index 2) receives FileNo from GetEcoExportSIE and
                    ' GetSExportAndEcoExport. The hidden colTableName (index 3) receives the
                    ' source table name that cmdFile uses to choose a generator.
                    DV.Columns.Add("colFileNo", "Filnr")
                    DV.Columns("colFileNo").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DV.Columns("colFileNo").Width = 50
                    DV.Columns.Add("colTableName", String.Empty)
                    DV.Columns("colTableName").Visible = False

                    ' With KI and Acos the file number is hidden and colExportNo is added instead.
                    ' GetEcoExport fills it by name and cmdFile reads it, both under the same
                    ' condition.
                    If _opusGlobal.IsKI AndAlso IsEconomyTypeSie() AndAlso _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then
                        DV.Columns("colFileNo").Visible = False
                        DV.Columns.Add("colExportNo", "Löpnummer")
                        DV.Columns("colExportNo").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                    End If
                End If

                ' Moves DV to x = 8 while keeping its vertical position.
                Dim p As New Point
                p.X = 8
                p.Y = DV.Location.Y
                DV.Location = p

                DV.Width = 600
                lblVald.Visible = False
                cboFilterOnStatus.Visible = True
                cmdCreateReport.Visible = True
                cmdSavetoFile.Visible = True
                cmdSendAgain.Visible = True
                cmdOK.Visible = False
                cmdCancel.Text = ProjectResources.frmOverfor_Close
                cmdCreateReport.Text = ProjectResources.frmOverfor_ShowReport
                changeStatusMenuItem.Visible = True
                ' Preloading turns the status filter on, so only files without the acknowledgement
                ' prefix are listed (in SIE mode GetEcoExportSIE ignores the filter). It also
                ' loads from 1 January of the current year.
                If isPreLoaded Then
                    cboFilterOnStatus.Checked = True
                    SSDate.Value = New Date(DateTime.Now.Year, 1, 1)

                    If IsEconomyTypeSie() Then
                        GetEcoExportSIE()
                    Else
                        GetEcoExportSIEXml()
                    End If
                Else
                    ' Without preloading the start date is today and the list stays empty until
                    ' cmdGet is pressed.
                    SSDate.Value = Date.Now
                    cboFilterOnStatus.Checked = False
                End If
            End If
        End If

        ' For IsBellaren, colRequestID becomes index 2 and colResponse index 3, matching what
        ' GetEcoExportSIEXml writes for that mode. Wrapping and top alignment let long responses
        ' show in full.
        If IsBellaren() Then
            DV.Width = 970
            DV.Height = 440

            DV.Columns("colDate").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DV.Columns("colDate").Width = 120

            DV.Columns("colID").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DV.Columns("colID").Width = 80

            DV.Columns.Add("colRequestID", "RequestID")
            DV.Columns("colRequestID").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DV.Columns("colRequestID").Width = 240

            DV.Columns.Add("colResponse", "Svar")
            DV.Columns("colResponse").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DV.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft

            cmdSendAgain.Visible = True
            cmdSendAgain.Text = ProjectResources.frmOverfor_SendAgain
            cmdCreateReport.Visible = True
            cmdCreateReport.Text = ProjectResources.frmOverfor_ShowReport
            cmdSavetoFile.Visible = False
            cmdSavetoFile.Text = ProjectResources.frmOverfor_SaveToFile
            cmdOK.Visible = False
            cmdCancel.Text = ProjectResources.frmOverfor_Close
        ElseIf IsEconomyTypeSie() Then
            Width = 590
            DV.Width = 565
            cmdSavetoFile.Visible = False
            cmdSendAgain.Visible = False
            cmdFile.Visible = True
            cmdCreateReport.Visible = False
            cboFilterOnStatus.Visible = False
        Else
            ' ProgRegn10 also gets cmdDelete, and its date inputs and cmdGet are hidden. Its list
            ' comes only from the automatic load at the end of Load, using the default dates.
            If ProgRegn10() OrElse (ProgRegn5() AndAlso Not _opusGlobal.App.Permission.HasAccess(OPUS.Main.Entity.Invoice, OPUS.Main.Permission.SIE_export)) Then
                cmdFile.Visible = True
                If ProgRegn10() Then
                    cmdDelete.Visible = True
                    lblDag.Visible = False
                    SSDate.Visible = False
                    SSDate2.Visible = False
                    cmdGet.Visible = False
                End If
            ElseIf ProgRegn11() Then
                cmdSendAgain.Visible = True
                cmdSendAgain.Text = ProjectResources.frmOverfor_SendAgain
                cmdCreateReport.Visible = True
                cmdCreateReport.Text = ProjectResources.frmOverfor_ShowReport
                DV.Columns.Add("colResponse", "Svar")
                DV.Columns("colResponse").Width = 160
                cmdSavetoFile.Visible = True
                cmdSavetoFile.Text = ProjectResources.frmOverfor_SaveToFile
                cmdOK.Visible = False
                cmdCancel.Text = ProjectResources.frmOverfor_Close

            End If
        End If
        ' Get the xml-File
        _setting = New OPUS.Global.OpusSetting(False)
        ' Per-computer setting (9000, 16) for this computer. cmdSavetoFile writes the last folder
        ' used back to the same setting.
        SaveFileDialogXmlFileHistory.InitialDirectory = _setting.GetSetting(9000, 16, _opusGlobal.ActiveComputer.ComputerID, OPUS.Main.SettingType.Computer)
        SaveFileDialogXmlFileHistory.RestoreDirectory = True

        With DV
            .Columns.Item(0).HeaderText = LoadResString(4011)
            .Columns.Item(1).HeaderText = "ID"
        End With

        ' These modes load at once. Preloaded President mode has already loaded above.
        If IsBellaren() OrElse ProgRegn10() OrElse ProgRegn11() Then
            GetEcoExportSIEXml()
        End If


    End Sub
    ''' <summary>
    ''' Lists distinct transfer IDs and dates from SExport, optionally only for the active business
    ''' (column RID). DV is cleared first, so when nothing is found the user gets a message and an
    ''' empty list.
    ''' </summary>
    Private Sub GetSwedish()
        Dim strSQL As String
        Dim MyRec As ADODB.Recordset

        ' Times 00:00:00 and 23:59:59 make the range cover whole days. With SSDate and SSDate2 on
        ' the same day, every transfer of that day matches.
        strSQL = "SELECT DISTINCT OverforingsId, OverDato FROM SExport " & _
                    "WHERE OverDato between " & _
                    sqlDato(SSDate.Value, False, "00:00:00") & " AND " & sqlDato(SSDate2.Value, False, "23:59:59")
        If rbBusiness.Checked Then
            strSQL = strSQL & " AND RID = " & _opusGlobal.ActiveBusiness.BLID
        End If

        MyRec = New ADODB.Recordset
        ' A client-side cursor is needed so the recordset keeps its rows after the connection is
        ' detached on the next line.
        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing


        ' Clearing before the EOF check means an empty result leaves no old rows behind.
        DV.Rows.Clear()


        ' Om inga rader tas sista raden bort
        If MyRec.EOF Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "Ingen överföringar på vald dag.")
            Exit Sub
        Else
            Do While Not MyRec.EOF
                Dim DVRow As New DataGridViewRow
                DVRow.CreateCells(DV)
                DVRow.Cells.Item(0).Value = IkkeNullDato(MyRec.Fields("OverDato").Value)
                DVRow.Cells.Item(1).Value = IkkeNullTall(MyRec.Fields("overforingsID").Value)
                DV.Rows.Add(DVRow)
                MyRec.MoveNext()
            Loop
        End If
        MyRec.Close()
        MyRec = Nothing
    End Sub
    ''' <summary>
    ''' Lists EcoExport batches in the date range, optionally for the active company. The inner join
    ''' to EcoExportItem keeps only batches that have at least one item, and DISTINCT folds the one
    ''' row per item back to one row per batch.
    ''' </summary>
    Private Sub GetEcoExport()

        Dim strSQL As String
        Dim MyRec As ADODB.Recordset

        strSQL = "SELECT DISTINCT EcoExportID, ExportDate " & _
                "FROM EcoExport INNER JOIN EcoExportItem ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID " & _
                "WHERE ExportDate BETWEEN " & _
                sqlDato(SSDate.Value, False, "00:00:00") & " AND " & _
                sqlDato(SSDate2.Value, False, "23:59:59")

        ' With KI and Acos the query also returns ExportNo; the distinct rows are then per batch,
        ' date and ExportNo.
        If _opusGlobal.IsKI AndAlso IsEconomyTypeSie() AndAlso _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then
            strSQL = "SELECT DISTINCT EcoExportID, ExportDate, ExportNo " & _
                "FROM EcoExport INNER JOIN EcoExportItem ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID " & _
                "WHERE ExportDate BETWEEN " & _
                sqlDato(SSDate.Value, False, "00:00:00") & " AND " & _
                sqlDato(SSDate2.Value, False, "23:59:59")
        End If

        If rbBusiness.Checked Then
            ' The company filter is appended after the date condition of whichever query was
            ' chosen above.
            strSQL = strSQL & " AND Company_ID = " & _opusGlobal.ActiveBusiness.BLID
        End If

        MyRec = New ADODB.Recordset
        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing


        DV.Rows.Clear()


        ' Om inga rader tas sista raden bort
        If MyRec.EOF Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, "Ingen överföringar på vald dag.")
            Exit Sub
        Else
            Do While Not MyRec.EOF
                Dim DVRow As New DataGridViewRow
                DVRow.CreateCells(DV)
                DVRow.Cells.Item(0).Value = IkkeNullDato(MyRec.Fields("ExportDate").Value)
                DVRow.Cells.Item(1).Value = IkkeNullTall(MyRec.Fields("EcoExportID").Value)
                If _opusGlobal.IsKI AndAlso IsEconomyTypeSie() AndAlso _opusGlobal.App.MinorType = OPUS.Main.MinorApplicationType.Acos Then
                    ' colExportNo exists only when Load saw the same KI, SIE and Acos condition,
                    ' so this write is made only under that condition.
                    DVRow.Cells.Item(DV.Columns.Item("colExportNo").Index).Value = MyRec.Fields("ExportNo").Value
                End If
                DV.Rows.Add(DVRow)
                MyRec.MoveNext()
            Loop
        End If
        MyRec.Close()
        MyRec = Nothing
    End Sub

    ''' <summary>
    ''' Sets the form and control texts from resources. On Error Resume Next means a missing
    ''' resource leaves that text unchanged instead of stopping Load. ProgRegn10 and ProgRegn11 then
    ''' replace the title and label with their own texts.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next

        Me.Text = LoadResString(3306) ' Tidigare Överföringar
        lblDag.Text = LoadResString(3307) & ":"
        lblVald.Text = LoadResString(3308) & ":"
        cmdGet.Text = LoadResString(3343)
        cmdCancel.Text = LoadResString(2)
        cmdOK.Text = LoadResString(3)

        If ProgRegn10() Or ProgRegn11() Then
            Me.Text = "Tidligere filer"
            lblVald.Text = "Velg fil"
        End If

        rbBusiness.Text = ProjectResources.frmOverfor_Business
        rbAllBusiness.Text = ProjectResources.frmOverfor_AllBusiness

    End Sub

    ''' <summary>
    ''' Lists FileEcoExport files newest first, optionally for the active company and optionally
    ''' only those not acknowledged. Which columns beyond date and ID get filled depends on the
    ''' mode, and it must match the columns Load added.
    ''' </summary>
    Private Sub GetEcoExportSIEXml()
        Dim strSQL As String
        Dim MyRec As ADODB.Recordset

        strSQL = "SELECT DISTINCT FileEcoExportID, FileDate, ResponseMessage, RequestID FROM FileEcoExport " & _
                            "WHERE FileDate BETWEEN " & _
                            sqlDato(SSDate.Value, False, "00:00:00") & " AND " & sqlDato(SSDate2.Value, False, "23:59:59")

        If cboFilterOnStatus.Checked Then
            ' With the filter on, only rows whose response does not start with the acknowledgement
            ' prefix remain. By SQL three-valued logic, rows with a NULL ResponseMessage are
            ' dropped as well.
            strSQL &= " AND ResponseMessage NOT LIKE 'TDI recieved the request from Opus%' "
        End If

        If rbBusiness.Checked Then
            strSQL = strSQL & " AND Company_ID = " & _opusGlobal.ActiveBusiness.BLID
        End If

        strSQL &= " ORDER BY FileDate DESC"

        MyRec = New ADODB.Recordset
        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing


        DV.Rows.Clear()

        ' Om inga rader tas sista raden bort
        If MyRec.EOF Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString("frmOverfor_msg_noexports"))
            Exit Sub
        Else
            Do While Not MyRec.EOF
                Dim DVRow As New DataGridViewRow
                DVRow.CreateCells(DV)
                DVRow.Cells.Item(0).Value = IkkeNullDato(MyRec.Fields("FileDate").Value)
                DVRow.Cells.Item(1).Value = IkkeNullTall(MyRec.Fields("FileEcoExportID").Value)
                If IsEconomyTypePresident() Then
                    DVRow.Cells.Item(3).Value = MyRec.Fields("ResponseMessage").Value
                    ' "Ok" and "Fel" drive other handlers. DV_CellFormatting colours "Ok" green
                    ' and anything else red, and DV_CellMouseClick offers the status change only
                    ' for "Fel".
                    If CStr(MyRec.Fields("ResponseMessage").Value).StartsWith("TDI recieved the request from Opus") Then
                        DVRow.Cells.Item(2).Value = "Ok"
                    Else
                        DVRow.Cells.Item(2).Value = "Fel"
                    End If
                ElseIf IsBellaren() Then
                    ' In IsBellaren mode index 2 is colRequestID and index 3 is colResponse.
                    DVRow.Cells.Item(2).Value = MyRec.Fields("RequestID").Value.ToString
                    DVRow.Cells.Item(3).Value = IkkeNull(MyRec.Fields("ResponseMessage").Value)
                ElseIf ProgRegn11() Then
                    ' ProgRegn11 has only colResponse, at index 2.
                    DVRow.Cells.Item(2).Value = MyRec.Fields("ResponseMessage").Value
                End If
                
                DV.Rows.Add(DVRow)
                MyRec.MoveNext()
            Loop
        End If
        MyRec.Close()
        MyRec = Nothing


    End Sub

    ''' <summary>
    ''' Lists files from FileEcoExport together with transfers from SExport, so both sources can be
    ''' picked in one view. Each row is tagged with its source table, and cmdFile uses that tag to
    ''' choose the generator. SExport has no file number, so that column is NULL for its rows.
    ''' </summary>
    Private Sub GetSExportAndEcoExport()
        Dim strSQL As New System.Text.StringBuilder
        Dim MyRec As ADODB.Recordset

        strSQL.Append("(SELECT FileEcoExportID AS ID, " & vbCrLf)
        strSQL.Append("        FileDate, " & vbCrLf)
        strSQL.Append("        FileNo, " & vbCrLf)
        strSQL.Append("        'FileEcoExport' As TableName " & vbCrLf)
        strSQL.Append(" FROM   FileEcoExport " & vbCrLf)
        strSQL.Append(" WHERE  FileDate BETWEEN " & sqlDato(SSDate.Value, False, "00:00:00") & " AND " & sqlDato(SSDate2.Value, False, "23:59:59") & vbCrLf)
        If rbBusiness.Checked Then
            ' The two sources name the business column differently: Company_ID here and RID in
            ' SExport.
            strSQL.Append(" AND Company_ID = " & _opusGlobal.ActiveBusiness.BLID & vbCrLf)
        End If
        strSQL.Append(")")
        ' UNION, unlike UNION ALL, drops duplicate rows, so several SExport rows with the same
        ' transfer ID and date collapse into one entry.
        strSQL.Append("UNION " & vbCrLf)
        strSQL.Append("(SELECT OverforingsId AS ID, " & vbCrLf)
        strSQL.Append("        OverDato      AS FileDate, " & vbCrLf)
        strSQL.Append("        NULL, " & vbCrLf)
        strSQL.Append("        'SExport' As TableName " & vbCrLf)
        strSQL.Append(" FROM   SExport " & vbCrLf)
        strSQL.Append(" WHERE  OverDato BETWEEN " & sqlDato(SSDate.Value, False, "00:00:00") & " AND " & sqlDato(SSDate2.Value, False, "23:59:59") & vbCrLf)
        If rbBusiness.Checked Then
            strSQL.Append(" AND RID = " & _opusGlobal.ActiveBusiness.BLID & vbCrLf)
        End If
        strSQL.Append(")")
        ' The ORDER BY applies to the whole union, so rows from both tables are interleaved by
        ' date.
        strSQL.Append("ORDER  BY FileDate DESC ")

        MyRec = New ADODB.Recordset
        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing


        DV.Rows.Clear()

        ' Om inga rader tas sista raden bort
        If MyRec.EOF Then
            ShowInformation(Me, LoadResString("frmOverfor_msg_noexports"))
            Exit Sub
        Else
            Do While Not MyRec.EOF
                Dim DVRow As New DataGridViewRow
                DVRow.CreateCells(DV)
                DVRow.Cells.Item(0).Value = IkkeNullDato(MyRec.Fields("FileDate").Value)
                DVRow.Cells.Item(1).Value = IkkeNullTall(MyRec.Fields("ID").Value)
                DVRow.Cells.Item(2).Value = IkkeNullTall(MyRec.Fields("FileNo").Value)
                ' Index 3 is the hidden colTableName that Load adds in SIE mode.
                DVRow.Cells.Item(3).Value = MyRec.Fields("TableName").Value
                DV.Rows.Add(DVRow)
                MyRec.MoveNext()
            Loop
        End If
        MyRec.Close()
        MyRec = Nothing


    End Sub

    ''' <summary>
    ''' SIE file list used when Load preloads in SIE mode. It sorts by date and then by file number,
    ''' both descending, so the latest file of a day comes first.
    ''' </summary>
    Private Sub GetEcoExportSIE()
        Dim strSQL As String
        Dim MyRec As ADODB.Recordset

        strSQL = "SELECT DISTINCT FileEcoExportID, FileDate, FileNo FROM FileEcoExport " & _
                            "WHERE FileDate BETWEEN " & _
                            sqlDato(SSDate.Value, False, "00:00:00") & " AND " & sqlDato(SSDate2.Value, False, "23:59:59")
        If rbBusiness.Checked Then
            strSQL = strSQL & " AND Company_ID = " & _opusGlobal.ActiveBusiness.BLID
        End If
        strSQL &= " ORDER BY FileDate DESC, FileNo DESC"
        MyRec = New ADODB.Recordset
        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing


        DV.Rows.Clear()


        ' Om inga rader tas sista raden bort
        If MyRec.EOF Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString("frmOverfor_msg_noexports"))
            Exit Sub
        Else
            Do While Not MyRec.EOF
                Dim DVRow As New DataGridViewRow
                DVRow.CreateCells(DV)
                DVRow.Cells.Item(0).Value = IkkeNullDato(MyRec.Fields("FileDate").Value)
                DVRow.Cells.Item(1).Value = IkkeNullTall(MyRec.Fields("FileEcoExportID").Value)
                DVRow.Cells.Item(2).Value = IkkeNullTall(MyRec.Fields("FileNo").Value)
                DV.Rows.Add(DVRow)
                MyRec.MoveNext()
            Loop
        End If
        MyRec.Close()
        MyRec = Nothing
    End Sub


    ''' <summary>
    ''' Returns the bytes as text when they parse as XML. Otherwise it assumes the same text is
    ''' Base64-encoded ciphertext and decrypts it with ChilkatHelper. Bytes are read in the system's
    ''' default ANSI code page.
    ''' </summary>
    Private Function DecodeXML(ByVal byteArray As Byte()) As String
        Dim strXml As String

        Dim xmlDocument As New System.Xml.XmlDocument
        ' With no resolver, LoadXml does not fetch external DTDs or entities while testing the
        ' text.
        xmlDocument.XmlResolver = Nothing

        Try
            strXml = System.Text.Encoding.Default.GetString(byteArray)
            xmlDocument.LoadXml(strXml)
            Return strXml
        Catch
            ' The jump leaves the Catch with strXml still holding the decoded text. It is Nothing
            ' only if GetString itself failed.
            GoTo decrypt
        End Try

decrypt:
        Dim chilkat As New OPUS.DataAccess.Main.ChilkatHelper
        strXml = chilkat.DecryptFromBase64(strXml)

        Return strXml
    End Function

    ''' <summary>
    ''' Prints a report for the selected file, in IsBellaren, President or ProgRegn11 mode only. A
    ''' stored RequestXML leads to the PrintBellarenReport path. Otherwise the output parts are
    ''' decoded and joined into one XML string for the default report.
    ''' </summary>
    Private Sub cmdCreateReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateReport.Click
        If DV.SelectedRows.Count > 0 Then
            Dim fileEcoExportId As Int64 = CType(DV.SelectedRows(0).Cells(1).Value, Int64)

            If IsBellaren() OrElse IsEconomyTypePresident() OrElse ProgRegn11() Then
                Dim ds As DataSet

                ds = _opusGlobal.MainWebService.GetFileEcoExportByID(fileEcoExportId)

                ' Option Strict Off lets the row count act as a Boolean, so any nonzero count
                ' continues.
                If ds.Tables("FileEcoExport").Rows.Count Then
                    Dim xml As String = ""
                    Dim requestXML As String = ds.Tables("FileEcoExport").Rows(0).Item("RequestXML").ToString()

                    If Not String.IsNullOrWhiteSpace(requestXML) Then
                        ' xml is still empty here, which is fine because PrintReportOverforing
                        ' uses only requestXML when it is not blank.
                        PrintReportOverforing(xml, requestXML, ds)
                    ElseIf Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile")) Then
                        requestXML = ""

                        ' Part 1 must be present. Parts 2 to 15 are appended in order only when
                        ' not NULL, and each is decoded on its own because each part may be plain
                        ' or encrypted.
                        Dim byteArray As Byte() = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile"), Byte())
                        xml = DecodeXML(byteArray)

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile2")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile2"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile3")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile3"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile4")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile4"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile5")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile5"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile6")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile6"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile7")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile7"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile8")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile8"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile9")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile9"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile10")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile10"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile11")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile11"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile12")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile12"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile13")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile13"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile14")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile14"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        If Not IsDBNull(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile15")) Then
                            byteArray = CType(ds.Tables("FileEcoExport").Rows(0).Item("Outputfile15"), Byte())
                            xml &= DecodeXML(byteArray)
                        End If

                        PrintReportOverforing(xml, requestXML, ds)
                    End If

                End If
            End If
        Else
            ' Shown when the report button is pressed with nothing selected.
            ShowInformation("Du måste först välja en överföringsfil innan du kan skapa en rapport")
        End If
    End Sub

    ''' <summary>
    ''' Decrypts Base64 text with ChilkatHelper and parses the result into a DataSet. Blank input
    ''' returns Nothing instead of attempting a decrypt.
    ''' </summary>
    Private Function EncryptedXmlToDataSet(ByVal encryptedXml As String) As DataSet
        Dim decryptedXml As String
        Dim ds As DataSet

        ' Declared as Object, so DecryptFromBase64 is bound at run time, which Option Strict Off
        ' allows.
        Dim c As Object = New OPUS.DataAccess.Main.ChilkatHelper

        If Not String.IsNullOrWhiteSpace(encryptedXml) Then
            decryptedXml = c.DecryptFromBase64(encryptedXml)

            ds = XmlToDataSet(decryptedXml)
        Else
            ds = Nothing
        End If

        Return ds
    End Function

    ''' <summary>
    ''' Parses the XML into a DataSet by schema inference. Each repeated element becomes a table,
    ''' and nested elements get linking columns named parent_Id (for example voucher_Id), which
    ''' PrintBellarenReport uses to pair transactions with vouchers.
    ''' </summary>
    Private Function XmlToDataSet(ByVal xml As String) As DataSet
        Dim doc As New System.Xml.XmlDocument
        Dim stringReader As System.Xml.XmlNodeReader
        Dim ds As DataSet

        doc.XmlResolver = Nothing
        ' The reader is created before LoadXml, but XmlNodeReader reads the node only when ReadXml
        ' runs, so it sees the loaded content.
        stringReader = New System.Xml.XmlNodeReader(doc)
        doc.LoadXml(xml)

        ds = New DataSet
        ds.ReadXml(stringReader)
        Return ds
    End Function

    ''' <summary>
    ''' Builds the report from the stored response XML (or the request XML when there is no
    ''' response), decrypted into voucher and transaction tables. Finance years and account names
    ''' come from the database rows exported into this file. Each account and each transaction
    ''' becomes a row of text boxes, placed 0.2 apart.
    ''' </summary>
    Private Sub PrintBellarenReport(dsFileEcoExport As DataSet)
        Dim globalInstance As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
        Dim reportInstance As rptOverfor


        Dim fileEcoExportID As Int32 = CInt(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("FileEcoExportID")))
        Dim responseXML As String = CStr(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("ResponseXML")))
        Dim dsOverfor As DataSet
        Dim financeYearPeriod As String = ""
        Dim documentId As String = ""

        ' With no stored response, the request that was sent is reported instead.
        If String.IsNullOrWhiteSpace(responseXML) Then
            responseXML = CStr(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("RequestXML")))
        End If

        dsOverfor = EncryptedXmlToDataSet(responseXML)

        Dim fileEcoExportidParameter As New List(Of SqlParameter)
        fileEcoExportidParameter.Add(New SqlParameter("@FileEcoExportID", fileEcoExportID))

        ' Takes the financial year of the first EcoExport batch that has items exported into this
        ' file. The ID is passed as a parameter.
        Dim financeYears As DataSet = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 FinancialYearFrom, FinancialYearTo FROM EcoExport " & _
                                                                     "LEFT JOIN EcoExportItem ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID " & _
                                                                     "WHERE EcoExportItem.Exported_ID = @FileEcoExportID", Nothing, fileEcoExportidParameter, Nothing, 30, CommandType.Text)

        ' With no matching batch, both financeYearPeriod and documentId stay empty strings.
        If financeYears.Tables(0).Rows.Count Then

            Dim startYear As DateTime = DateTime.Parse(financeYears.Tables(0).Rows(0).Item("FinancialYearFrom"))
            Dim startYearStr As String = startYear.ToString("d", globalInstance.App.RegSettingCultureInfo)
            Dim stopYear As DateTime = DateTime.Parse(financeYears.Tables(0).Rows(0).Item("FinancialYearTo"))
            Dim stopYearStr As String = stopYear.ToString("d", globalInstance.App.RegSettingCultureInfo)


            financeYearPeriod = startYearStr & " - " & stopYearStr

            If dsOverfor.Tables("voucher").Columns.Contains("voucherNo") Then
                Dim t2 As List(Of String)

                ' The distinct voucher numbers are compared as strings, and the smallest and
                ' largest form the "first - last" range.
                t2 = dsOverfor.Tables("voucher").AsEnumerable.Select(Function(row) row.Field(Of String)("voucherNo")).Distinct.ToList

                documentId = t2.Min & " - " & t2.Max
            Else
                documentId = "-"
            End If

        End If

        Dim companyId As Int32 = CInt(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("Company_ID")))
        Dim requestId As String = DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("RequestID")).ToString
        Dim clinicName As String = globalInstance.DSControlFiller.GetBusinessDisplayedNameByBusinessLicenseID(companyId)

        ' Distinct account codes used by the transactions. Only these are looked up below, so
        ' accounts in the file that no transaction uses are not listed.
        Dim account As List(Of String) = dsOverfor.Tables("transaction").AsEnumerable.Select(Function(row) row.Field(Of String)("account")).Distinct.ToList
        Dim dsAccounts As DataSet
        Dim dtAccounts As DataTable

        fileEcoExportidParameter = New List(Of SqlParameter)
        fileEcoExportidParameter.Add(New SqlParameter("@FileEcoExportID", fileEcoExportID))
        dsAccounts = DatabaseFactory.ExecuteDataSet("SELECT DISTINCT ExternalAccount, AccountName FROM EcoExportItem WHERE Exported_ID = @FileEcoExportID", Nothing, fileEcoExportidParameter, Nothing, 30, CommandType.Text)

        dtAccounts = New DataTable
        dtAccounts.Columns.Add("ExternalAccount")
        dtAccounts.Columns.Add("AccountName")
        For Each a As String In account
            If dsAccounts IsNot Nothing AndAlso dsAccounts.Tables(0).Rows.Count > 0 Then
                ' Copies every database row whose ExternalAccount equals this code into
                ' dtAccounts. Rows are added in the order of the transaction accounts, and a code
                ' missing from the database adds nothing.
                Dim dr As DataRow() = dsAccounts.Tables(0).Select("ExternalAccount = " + a)
                For Each foundRow As DataRow In dr
                    dtAccounts.ImportRow(foundRow)
                Next
            End If
        Next

        reportInstance = New rptOverfor(True)
        reportInstance.lblCreatedDate.Text = CStr(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("FileDate")))
        reportInstance.lblCompanyName.Text = clinicName
        reportInstance.lblFinanceYearStartStop.Text = financeYearPeriod
        reportInstance.lblIDValue.Text = fileEcoExportID.ToString
        reportInstance.lblRequestIdValue.Text = requestId
        reportInstance.txtStatusValue.Text = CStr(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("ResponseMessage")))
        reportInstance.lblDocumentIdValue.Text = documentId


        ' Running vertical position: each new row is placed 0.2 below the previous one, starting
        ' at 0.2.
        Dim top As Double = 0

        ' Accounts
        For Each r1 As DataRow In dtAccounts.Rows
            Dim lblAccount As New DataDynamics.ActiveReports.TextBox
            Dim lblAccountId As New DataDynamics.ActiveReports.TextBox

            top = top + 0.2!

            lblAccount.Location = New PointF(reportInstance.lblAccount.Location.X, top)
            lblAccount.Text = r1.Item("AccountName")
            lblAccount.CanGrow = True
            lblAccount.CanShrink = True
            lblAccount.Size = New SizeF(200, 0.2)

            lblAccountId.Location = New PointF(reportInstance.lblAccountId.Location.X, top)
            lblAccountId.Text = r1.Item("ExternalAccount")
            lblAccountId.Size = New SizeF(200, 0.2)

            reportInstance.GroupHeaderAccount.Controls.Add(lblAccount)
            reportInstance.GroupHeaderAccount.Controls.Add(lblAccountId)

        Next

        ' Grows the section so all the text boxes added above fit.
        reportInstance.GroupHeaderAccount.SizeToFit()

        ' Financial years
        top = reportInstance.lblBalanceAmount.Location.Y
        Dim r As DataRow
        For Each r In dsOverfor.Tables("transaction").Rows
            Dim lblBalanceAmount As New DataDynamics.ActiveReports.TextBox
            Dim lblBalanceAccountId As New DataDynamics.ActiveReports.TextBox
            Dim lblTransactionDate As New DataDynamics.ActiveReports.TextBox
            Dim lblDocumentId As New DataDynamics.ActiveReports.TextBox
            Dim lblComment As New DataDynamics.ActiveReports.TextBox

            top = top + 0.2!

            ' Finds the voucher the transaction belongs to through the voucher_Id linking column
            ' created by XmlToDataSet, to get its date and number.
            Dim dataRowVoucher As Object = dsOverfor.Tables("voucher").Select("voucher_Id = " + r.Item("voucher_Id").ToString()).FirstOrDefault

            lblTransactionDate.Location = New PointF(reportInstance.lblTransactionDate.Location.X, top)
            lblTransactionDate.Text = dataRowVoucher("voucherDate").ToString()
            lblTransactionDate.Size = New SizeF(200, 0.2)

            lblBalanceAccountId.Location = New PointF(reportInstance.lblBalanceAccountId.Location.X, top)
            lblBalanceAccountId.Text = r.Item("account").ToString()
            lblBalanceAccountId.Size = New SizeF(200, 0.2)

            lblBalanceAmount.Location = New PointF(reportInstance.lblBalanceAmount.Location.X, top)
            lblBalanceAmount.Text = r.Item("baseAmount").ToString()
            lblBalanceAmount.CanGrow = True
            lblBalanceAmount.CanShrink = True
            lblBalanceAmount.Size = New SizeF(200, 0.2)

            lblDocumentId.Location = New PointF(reportInstance.lblDocumentNr.Location.X, top)
            ' Files without voucher numbers show "-", consistent with the documentId range above.
            If dsOverfor.Tables("voucher").Columns.Contains("voucherNo") Then
                lblDocumentId.Text = dataRowVoucher("voucherNo").ToString()
            Else
                lblDocumentId.Text = "-"
            End If
            lblDocumentId.Size = New SizeF(200, 0.2)

            lblComment.Location = New PointF(reportInstance.lblComment.Location.X, top)
            lblComment.Text = r.Item("voucherText").ToString()
            lblComment.CanGrow = True
            lblComment.CanShrink = True
            lblComment.Size = New SizeF(200, 0.2)


            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblTransactionDate)
            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblBalanceAccountId)

            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblBalanceAmount)

            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblDocumentId)
            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblComment)

        Next
        reportInstance.GroupHeaderFinancialYears.SizeToFit()
        PrintUI.PrintReport(reportInstance, 7000)

    End Sub

    ''' <summary>
    ''' A blank requestXml means the output files carry the data, so the default report is built
    ''' from strXml. Otherwise PrintBellarenReport reads everything from dsFileEcoExport.
    ''' </summary>
    Private Sub PrintReportOverforing(strXml As String, requestXml As String, dsFileEcoExport As DataSet)

        If String.IsNullOrWhiteSpace(requestXml) Then
            Dim status As String = CStr(DataKonv.IkkeNull(dsFileEcoExport.Tables("FileEcoExport").Rows(0).Item("ResponseMessage")))
            Dim ds As DataSet = XmlToDataSet(strXml)
            PrintDefaultReport(ds, status)
        Else
            PrintBellarenReport(dsFileEcoExport)
        End If

    End Sub

    ''' <summary>
    ''' Fills the report from the tables of the parsed output XML: RequestId, FileInfo, Company,
    ''' Account, FinancialYear and Balance. For single-value fields the last row of each table wins.
    ''' </summary>
    Private Sub PrintDefaultReport(ds As DataSet, status As String)
        Dim reportInstance As rptOverfor

        ' The Comment column is added when absent, so reading r.Item("Comment") below returns an
        ' empty value instead of throwing.
        If Not ds.Tables("Balance").Columns.Contains("Comment") Then
            ds.Tables("Balance").Columns.Add("Comment", GetType(String))
        End If

        reportInstance = New rptOverfor(False)

        reportInstance.txtStatusValue.Text = status


        For Each r As DataRow In ds.Tables("RequestId").Rows
            reportInstance.lblRequestIdValue.Text = CStr(r("Id"))
        Next
        For Each r As DataRow In ds.Tables("FileInfo").Rows
            ' createdDate is parsed and shown in the general short format of the regional culture.
            reportInstance.lblCreatedDate.Text = System.DateTime.Parse(r.Item("createdDate").ToString).ToString("g", _opusGlobal.App.RegSettingCultureInfo)
        Next
        For Each r As DataRow In ds.Tables("Company").Rows
            reportInstance.lblCompanyName.Text = r.Item("name").ToString
        Next

        Dim top As Double = 0
        For Each r As DataRow In ds.Tables("Account").Rows
            Dim lblAccount As New DataDynamics.ActiveReports.TextBox
            Dim lblAccountId As New DataDynamics.ActiveReports.TextBox

            top = top + 0.2!

            lblAccount.Location = New PointF(reportInstance.lblAccount.Location.X, top)
            lblAccount.Text = r.Item("name").ToString
            lblAccount.CanGrow = True
            lblAccount.CanShrink = True
            lblAccount.Size = New SizeF(200, 0.2)

            lblAccountId.Location = New PointF(reportInstance.lblAccountId.Location.X, top)
            lblAccountId.Text = r.Item("id").ToString
            lblAccountId.Size = New SizeF(200, 0.2)

            reportInstance.GroupHeaderAccount.Controls.Add(lblAccount)
            reportInstance.GroupHeaderAccount.Controls.Add(lblAccountId)

        Next
        reportInstance.GroupHeaderAccount.SizeToFit()

        For Each r As DataRow In ds.Tables("FinancialYear").Rows


            ' Shows start and end as short dates in the regional culture, joined with " - ".
            reportInstance.lblFinanceYearStartStop.Text = System.DateTime.Parse(r.Item("start").ToString).ToString("d", _opusGlobal.App.RegSettingCultureInfo) + " - " + System.DateTime.Parse(r.Item("end").ToString).ToString("d", _opusGlobal.App.RegSettingCultureInfo)
        Next

        ' Balance rows start just below the amount header label and move down by 0.2 each.
        top = reportInstance.lblBalanceAmount.Location.Y
        For Each r As DataRow In ds.Tables("Balance").Rows
            Dim lblBalanceAmount As New DataDynamics.ActiveReports.TextBox
            Dim lblBalanceAccountId As New DataDynamics.ActiveReports.TextBox
            Dim lblTransactionDate As New DataDynamics.ActiveReports.TextBox
            Dim lblComment As New DataDynamics.ActiveReports.TextBox

            top = top + 0.2!

            lblBalanceAmount.Location = New PointF(reportInstance.lblBalanceAmount.Location.X, top)
            lblBalanceAmount.Text = r.Item("Amount").ToString
            lblBalanceAmount.CanGrow = True
            lblBalanceAmount.CanShrink = True
            lblBalanceAmount.Size = New SizeF(200, 0.2)

            lblBalanceAccountId.Location = New PointF(reportInstance.lblBalanceAccountId.Location.X, top)
            lblBalanceAccountId.Text = r.Item("AccountId").ToString
            lblBalanceAccountId.Size = New SizeF(200, 0.2)

            lblTransactionDate.Location = New PointF(reportInstance.lblTransactionDate.Location.X, top)
            lblTransactionDate.Text = r.Item("TransactionDate").ToString
            lblTransactionDate.Size = New SizeF(200, 0.2)


            lblComment.Location = New PointF(reportInstance.lblComment.Location.X, top)
            lblComment.Text = r.Item("Comment").ToString
            lblComment.CanGrow = True
            lblComment.CanShrink = True
            lblComment.Size = New SizeF(200, 0.2)


            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblBalanceAmount)
            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblBalanceAccountId)
            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblTransactionDate)
            reportInstance.GroupHeaderFinancialYears.Controls.Add(lblComment)
        Next
        reportInstance.GroupHeaderFinancialYears.SizeToFit()

        PrintUI.PrintReport(reportInstance, 7000)

    End Sub

    ''' <summary>
    ''' Saves the selected file's stored XML to a file the user picks, defaulting to the stored file
    ''' name. The folder of the chosen path is saved to setting (9000, 16) for this computer, which
    ''' Load uses as the starting folder next time.
    ''' </summary>
    Private Sub cmdSavetoFile_Click(sender As System.Object, e As System.EventArgs) Handles cmdSavetoFile.Click
        Try
            Dim fileId As Integer
            Dim intClinicID As Integer
            Dim filename As String
            Dim xmlFileByteArray() As Byte
            Dim xmlFileByteArray2() As Byte
            Dim xmlFileByteArray3() As Byte
            Dim xmlFileByteArray4() As Byte
            Dim xmlFileByteArray5() As Byte
            Dim xmlFileByteArray6() As Byte

            If DV.SelectedRows.Count > 0 Then
                fileId = CType(DV.SelectedRows.Item(0).Cells("colId").Value, Integer)
                ' All outputs are ByRef: name, clinic ID and up to six byte arrays, where the
                ' sixth also carries parts 7 to 15.
                GetXmlFile(filename, fileId, xmlFileByteArray, xmlFileByteArray2, xmlFileByteArray3, xmlFileByteArray4, xmlFileByteArray5, xmlFileByteArray6, intClinicID)

                SaveFileDialogXmlFileHistory.FileName = filename
                SaveXmlToFile(xmlFileByteArray, xmlFileByteArray2, xmlFileByteArray3, xmlFileByteArray4, xmlFileByteArray5, xmlFileByteArray6)
                Dim directoryName As String = ""
                If SaveFileDialogXmlFileHistory.FileName <> "" Then
                    directoryName = IO.Path.GetDirectoryName(SaveFileDialogXmlFileHistory.FileName)
                    _setting.SaveSetting(9000, 16, _opusGlobal.ActiveComputer.ComputerID, OPUS.Main.SettingType.Computer, directoryName)
                End If
            Else
                ShowInformation("Du måste först välja en överföringsfil innan du kan skapa en ny fil")
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the selected file again. When column index 2 already holds something, IsBellaren and
    ''' ProgRegn11 first require a confirmation and the day's code. IsBellaren resends by ID through
    ''' the web service; the other modes rebuild the XML from the stored parts and send it. The list
    ''' is reloaded afterwards.
    ''' </summary>
    Private Sub cmdSendAgain_Click(sender As System.Object, e As System.EventArgs) Handles cmdSendAgain.Click
        Try
            Dim fileId As Integer
            Dim intClinicID As Integer
            Dim filename As String
            Dim xmlFileByteArray() As Byte
            Dim xmlFileByteArray2() As Byte
            Dim xmlFileByteArray3() As Byte
            Dim xmlFileByteArray4() As Byte
            Dim xmlFileByteArray5() As Byte
            Dim xmlFileByteArray6() As Byte

            If DV.SelectedRows.Count > 0 Then

                Dim dgvr As DataGridViewRow = DV.SelectedRows(0)
                fileId = CType(dgvr.Cells("colId").Value, Integer)
                Dim invoiceBase As String = ""
                Dim strXML As String = ""
                Dim strXML2 As String = ""
                Dim strXML3 As String = ""
                Dim strXML4 As String = ""
                Dim strXML5 As String = ""
                Dim responseMessage As String = ""
                Dim doSend As Boolean

                ' An empty index 2 cell (no request ID or response yet) means the file was never
                ' answered, so it is sent without asking.
                If Not Trim(CStr(dgvr.Cells(2).Value)) = "" Then
                    If IsBellaren() OrElse ProgRegn11() Then
                        Dim msg As String = ProjectResources.frmOverfor_SendAgainAskTodaysCode
                        If ShowQuestion(Me, msg) = DialogResult.Yes Then
                            ' The prompt shows pubCID × 2, and the expected answer is pubCID × 2 ×
                            ' today's OLE Automation serial. For example, pubCID 7 shows 14, and
                            ' with a serial of 40000 the answer is 560000. A blank or non-numeric
                            ' entry makes CDbl throw, which the Catch passes to HandleError.
                            If CDbl(Interaction.InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & CStr(Val(CStr(pubCID)) * 2))) = Val(CStr(pubCID)) * 2 * DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")).ToOADate Then
                                doSend = True
                            Else
                                doSend = False
                                Exit Sub
                            End If
                        Else
                            doSend = False
                            Exit Sub
                        End If
                    Else
                        doSend = True
                    End If

                Else
                    doSend = True
                End If
                If doSend Then

                    If Not IsBellaren() Then
                        GetXmlFile(filename, fileId, xmlFileByteArray, xmlFileByteArray2, xmlFileByteArray3, xmlFileByteArray4, xmlFileByteArray5, xmlFileByteArray6, intClinicID)

                        ' Parts are joined in stored order: part 1, then 2 to 5, then the combined
                        ' part 6, which already holds parts 6 to 15.
                        ReadFileArrayToString(invoiceBase, xmlFileByteArray)
                        If Not xmlFileByteArray2 Is Nothing Then
                            ReadFileArrayToString(strXML, xmlFileByteArray2)
                        End If
                        If Not xmlFileByteArray3 Is Nothing Then
                            ReadFileArrayToString(strXML2, xmlFileByteArray3)
                        End If
                        If Not xmlFileByteArray4 Is Nothing Then
                            ReadFileArrayToString(strXML3, xmlFileByteArray4)
                        End If
                        If Not xmlFileByteArray5 Is Nothing Then
                            ReadFileArrayToString(strXML4, xmlFileByteArray5)
                        End If
                        If Not xmlFileByteArray6 Is Nothing Then
                            ReadFileArrayToString(strXML5, xmlFileByteArray6)
                        End If

                        invoiceBase = invoiceBase & strXML & strXML2 & strXML3 & strXML4 & strXML5

                        ' A file whose stored parts give no text is not sent.
                        If String.IsNullOrWhiteSpace(invoiceBase) Then
                            ShowWarning(Me, "The XML file is empty, there is nothing to send!")
                            Return
                        End If
                    End If

                    If IsBellaren() Then
                        ' The application version is sent with dots and commas removed.
                        Dim productVersionValue As String = Application.ProductVersion.Replace(".", "").Replace(",", "").Trim

                        If Not _opusGlobal.MainWebService.ReSendBellaren(fileId, _opusGlobal.ActiveBusiness.BLID, responseMessage, productVersionValue) Then
                            ShowWarning(Me, responseMessage)
                        Else
                            ShowInformation(Me, ProjectResources.frmOverfor_SendAgainWasSuccessful)
                        End If
                    Else
                        If ProgRegn11() Then
                            ' The ProgRegn11 response is not judged here; it appears in the
                            ' response column after the reload below.
                            responseMessage = _opusGlobal.MainWebService.SendIntelliCountXml(fileId, responseMessage, invoiceBase, intClinicID, _opusGlobal.ActiveBusiness.ActorID)
                        Else
                            responseMessage = _opusGlobal.MainWebService.SendOpecXml(fileId, responseMessage, invoiceBase, intClinicID, _opusGlobal.ActiveUser.FullName, _opusGlobal.ActiveUser.PersonalIdentityNumber)

                            ' Success is judged only by whether the reply starts with the
                            ' acknowledgement prefix, the same text the status column and status
                            ' filter use.
                            If responseMessage.StartsWith("TDI recieved the request from Opus") Then
                                ShowInformation(Me, ProjectResources.frmOverfor_SendAgainWasSuccessful)
                            Else
                                ShowError(Me, "Sändningen misslyckades. Försök skicka filen senare eller kontakta Opus support.")
                            End If
                        End If
                    End If
                    ' Reloading shows the new request ID, response or status of the resent file.
                    GetEcoExportSIEXml()
                End If
            Else
                ShowInformation(ProjectResources.frmOverfor_SendAgainNoFileSelected)
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one FileEcoExport row by ID into the ByRef outputs. OutputFile is required,
    ''' OutputFile2 to OutputFile6 fill their own arrays, and OutputFile7 to OutputFile15 are
    ''' appended onto the sixth array, so callers handle at most six arrays. If no row matches, the
    ''' outputs keep their incoming values.
    ''' </summary>
    Private Sub GetXmlFile(ByRef filename As String, fileId As Integer, ByRef xmlFileByteArray() As Byte, ByRef xmlFileByteArray2() As Byte, ByRef xmlFileByteArray3() As Byte, ByRef xmlFileByteArray4() As Byte, ByRef xmlFileByteArray5() As Byte, ByRef xmlFileByteArray6() As Byte, ByRef intClinicID As Integer)
        Dim MyRec As ADODB.Recordset
        Dim strSQL As String


        MyRec = New ADODB.Recordset

        strSQL = "SELECT FileEcoExportID, FileDate,FileName, ClinicID, OutputFile, OutputFile2, OutputFile3, OutputFile4, OutputFile5, OutputFile6, OutputFile7, OutputFile8, OutputFile9, OutputFile10, OutputFile11, OutputFile12, OutputFile13, OutputFile14, OutputFile15 FROM FileEcoExport WHERE FileEcoExportID = " & fileId.ToString

        MyRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        MyRec.ActiveConnection = Nothing

        Do While Not MyRec.EOF
            intClinicID = OPUS.General.Functions.NotDBNullInt(MyRec.Fields("ClinicID").Value)
            filename = MyRec.Fields("FileName").Value

            ' OutputFile is cast without a DBNull check, so every row read here is expected to
            ' have it.
            xmlFileByteArray = CType(MyRec.Fields("OutputFile").Value, Byte())
            If Not IsDBNull(MyRec.Fields("OutputFile2").Value) Then
                xmlFileByteArray2 = CType(MyRec.Fields("OutputFile2").Value, Byte())
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile3").Value) Then
                xmlFileByteArray3 = CType(MyRec.Fields("OutputFile3").Value, Byte())
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile4").Value) Then
                xmlFileByteArray4 = CType(MyRec.Fields("OutputFile4").Value, Byte())
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile5").Value) Then
                xmlFileByteArray5 = CType(MyRec.Fields("OutputFile5").Value, Byte())
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile6").Value) Then
                xmlFileByteArray6 = CType(MyRec.Fields("OutputFile6").Value, Byte())
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile7").Value) Then
                ' If OutputFile6 was NULL, AppendBytes returns this part unchanged, so later parts
                ' still land in the sixth array in order.
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile7").Value, Byte()))
            End If

            If Not IsDBNull(MyRec.Fields("OutputFile8").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile8").Value, Byte()))
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile9").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile9").Value, Byte()))
            End If

            If Not IsDBNull(MyRec.Fields("OutputFile10").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile10").Value, Byte()))
            End If

            If Not IsDBNull(MyRec.Fields("OutputFile11").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile11").Value, Byte()))
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile12").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile12").Value, Byte()))
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile13").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile13").Value, Byte()))
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile14").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile14").Value, Byte()))
            End If
            If Not IsDBNull(MyRec.Fields("OutputFile15").Value) Then
                xmlFileByteArray6 = AppendBytes(xmlFileByteArray6, CType(MyRec.Fields("OutputFile15").Value, Byte()))
            End If

            MyRec.MoveNext()
        Loop
        MyRec.Close()
        MyRec = Nothing

    End Sub

    ''' <summary>
    ''' Returns the two arrays joined. A Nothing first array returns the second as is. For example,
    ''' lengths 3 and 2 give a 5-byte result with the second array starting at offset 3.
    ''' </summary>
    Private Function AppendBytes(ByVal first() As Byte, ByVal second() As Byte) As Byte()
        If first Is Nothing Then Return second
        ' VB declares the upper bound rather than the length, hence the minus one.
        Dim result(first.Length + second.Length - 1) As Byte
        first.CopyTo(result, 0)
        second.CopyTo(result, first.Length)
        Return result
    End Function

    ''' <summary>
    ''' Asks for a target path and writes all the parts, turned into text, as one concatenated
    ''' string. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub SaveXmlToFile(xmlFileByteArray() As Byte, xmlFileByteArray2() As Byte, xmlFileByteArray3() As Byte, xmlFileByteArray4() As Byte, xmlFileByteArray5() As Byte, xmlFileByteArray6() As Byte)
        Dim strFilename As String
        Dim strXml As String
        Dim strXml2 As String
        Dim strXml3 As String
        Dim strXml4 As String
        Dim strXml5 As String
        Dim strXml6 As String
        Dim streamingObject As IO.StreamWriter


        If SaveFileDialogXmlFileHistory.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFilename = SaveFileDialogXmlFileHistory.FileName

            Try

                ' Open file
                streamingObject = New System.IO.StreamWriter(strFilename, False)

                ReadFileArrayToString(strXml, xmlFileByteArray)
                If Not xmlFileByteArray2 Is Nothing Then
                    ReadFileArrayToString(strXml2, xmlFileByteArray2)
                End If
                If Not xmlFileByteArray3 Is Nothing Then
                    ReadFileArrayToString(strXml3, xmlFileByteArray3)
                End If
                If Not xmlFileByteArray4 Is Nothing Then
                    ReadFileArrayToString(strXml4, xmlFileByteArray4)
                End If
                If Not xmlFileByteArray5 Is Nothing Then
                    ReadFileArrayToString(strXml5, xmlFileByteArray5)
                End If
                If Not xmlFileByteArray6 Is Nothing Then
                    ReadFileArrayToString(strXml6, xmlFileByteArray6)
                End If

                streamingObject.Write(strXml & strXml2 & strXml3 & strXml4 & strXml5 & strXml6)
                streamingObject.Close()
            Catch ex As Exception
                ' Closes the writer when the failure came after it was opened, so the file is not
                ' left locked.
                If streamingObject IsNot Nothing Then
                    streamingObject.Close()
                End If
                HandleError(ex)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Appends one character per byte to strXml; it appends rather than replaces, so callers pass
    ''' an empty string. Chr maps bytes 128 to 255 through the current ANSI code page. For example,
    ''' bytes 60, 97 and 62 append "&lt;a&gt;".
    ''' </summary>
    Private Sub ReadFileArrayToString(ByRef strXml As String, xmlFileByteArray() As Byte)
        Dim i As Integer

        For i = 0 To xmlFileByteArray.Length - 1
            strXml = strXml & Chr(xmlFileByteArray(i))
        Next
    End Sub

    ''' <summary>
    ''' Colours the colStatus cells, which exist only in President mode: "Ok" green and anything
    ''' else red.
    ''' </summary>
    Private Sub DV_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DV.CellFormatting
        If DV.Columns(e.ColumnIndex).Name.Equals("colStatus") Then

            ' Late-bound comparison under Option Strict Off; an empty cell does not equal "Ok" and
            ' is coloured red.
            If e.Value = "Ok" Then
                e.CellStyle.ForeColor = Color.Green
            Else
                e.CellStyle.ForeColor = Color.Red
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the selected file as acknowledged after the user enters the day's support code. The
    ''' status change writes the acknowledgement text that GetEcoExportSIEXml reads as "Ok", then
    ''' reloads the list.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles changeStatusMenuItem.Click
        Dim inputCode As String = Interaction.InputBox("För att utföra denna ågärd krävs en kod." & vbCrLf & _
                   "Denna erhålles från Opus support." & vbCrLf & vbCrLf & _
                   LoadResString(5633) & ": " & CStr(Val(CStr(pubCID)) * 6))

        ' The prompt shows pubCID × 6, and the expected code is pubCID × 6 × today's OLE
        ' Automation serial. For example, pubCID 7 shows 42, and with a serial of 40000 the code
        ' is 1680000. IsNumeric runs first, and OrElse skips CDbl on text that is not a number.
        If Not IsNumeric(inputCode) OrElse CDbl(inputCode) <> Val(CStr(pubCID)) * 6 * DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")).ToOADate Then
            MessageBox.Show("Den kod du angav var felaktig.")
            Exit Sub
        End If
        Dim controller As New EconomyController
        ' Uses the selected row; DV_CellMouseClick selects the clicked row before opening the
        ' menu.
        controller.UpdateFileEcoExportStatus(CType(DV.SelectedRows.Item(0).Cells("colId").Value, Integer), "TDI recieved the request from Opus")

        Me.GetEcoExportSIEXml()
    End Sub

    ''' <summary>
    ''' In President mode, a right click on a data cell (indices of at least 0, which excludes
    ''' headers) selects that row. The menu opens only when the row's status is "Fel".
    ''' </summary>
    Private Sub DV_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DV.CellMouseClick
        If IsEconomyTypePresident() Then
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 And e.Button = Windows.Forms.MouseButtons.Right Then
                DV.Rows(e.RowIndex).Selected = True
                ' e.X and e.Y are relative to the cell, so the cell rectangle's left and top are
                ' added to place the menu at the click point within DV.
                Dim mousep As Rectangle = DV.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                If DV.Rows(e.RowIndex).Cells("colStatus").Value = "Fel" Then
                    dvContextMenu.Visible = True
                    dvContextMenu.Show(CType(sender, Control), mousep.Left + e.X, mousep.Top + e.Y)
                End If

            End If
        End If

    End Sub

End Class
