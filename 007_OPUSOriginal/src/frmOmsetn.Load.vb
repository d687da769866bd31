' Sets up the frmOmsetn form when it loads and prepares economy export data. On load the form
' fills its MDI parent, and controls are shown or hidden according to the application minor type,
' language and economy settings. It can also warn about failed or overdue economy export files
' before the grid is initialised. PrepareSIE opens a second connection to the same database and
' runs HentData over a widened financial-year range. It then commits or rolls back both that
' connection's transaction and economyController, returning the collected IDs or an empty list on
' failure or when there is nothing to export.
Option Strict Off
Option Explicit On

Imports OPUS.BLL.Converter
Imports OPUS.UI.General
Imports Rallavik.ERecept
Imports OPUS.[Global]
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.DomainModels
Imports OPUS.BusinessLogic.Controllers

Partial Public Class frmOmsetn
    Inherits UI.General.frmBase



    ''' <summary>
    ''' Applies only when chkVisDag is checked: it shows column 2 alone among the first four columns
    ''' and sizes the left split to fit. sn starts at 0 and sums every visible column's width plus
    ''' 18. With column 2 as the only visible column, that gives 85 + 18 = 103. When the box is
    ''' unchecked, the split is left unchanged.
    ''' </summary>
    Private Sub SetLeftSplitAndColumnsWidth()
        Dim sn As Single
        Dim col As C1.Win.C1TrueDBGrid.C1DisplayColumn
        If chkVisDag.Checked Then
            SS.Splits(0).DisplayColumns(0).Visible = False
            SS.Splits(0).DisplayColumns(1).Visible = False
            SS.Splits(0).DisplayColumns(2).Visible = True
            SS.Splits(0).DisplayColumns(3).Visible = False
            SS.Splits(0).DisplayColumns(2).Width = 85
            For Each col In SS.Splits(0).DisplayColumns
                If col.Visible Then sn = sn + col.Width
            Next
            SS.Splits(0).SplitSize = CInt(sn + 18)
        End If
    End Sub
    Private Sub Omsetn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Lang As Short

        ' Resizing applies only to a normal-state MDI child. The fixed margins of 5 and 102 are
        ' taken off the parent's client area so the form sits at the top-left corner inside it.
        If Me.WindowState = FormWindowState.Normal Then
            If Me.IsMdiChild = True Then
                Me.Left = 0
                Me.Top = 0
                Me.Width = Me.MdiParent.ClientSize.Width - 5
                Me.Height = Me.MdiParent.ClientSize.Height - 102

            End If
        End If
        btnAgresso.Visible = False
        Call modControl.FormatMSDate(cboDato_0)
        Call modControl.FormatMSDate(cboDato_1)
        Micro80 = False

        ' For the DentalCare minor type, the three grouping options give way to a clinic selector,
        ' which SetcboKlinikk fills.
        If OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.DentalCare Then
            EgetOpt.Visible = False
            FellesOpt.Visible = False
            KlinikkOpt.Visible = False
            lblKlinikk.Visible = True
            cboKlinikk.Visible = True
            SetcboKlinikk()
        End If

        ' bUsePostCol is False only for language 3 and True for every other value.
        Lang = OpusLang
        If Lang = 3 Then
            bUsePostCol = False
        Else
            bUsePostCol = True
        End If
        chkTOM.Checked = False
        If OpusLang = 2 Then
            OverførPB.Visible = True
        Else
            ' IsSIEEnabled stays False unless the economy type is President and the accounts
            ' loaded for pubCID have SieXml set. It later decides both the overdue-export reminder
            ' and whether cmdEvlevan is considered.
            Dim IsSIEEnabled As Boolean = False
            If UpgradeSupport.IsEconomyTypePresident() Then
                Dim factAccs As New clsAccounts
                factAccs.GetByAccountingID(pubCID)
                If factAccs.SieXML Then
                    IsSIEEnabled = True
                End If

                ' Looks for this company's export rows whose response text does not start with the
                ' fixed acknowledgment message and that are newer than the fixed cutoff. Any such
                ' row counts as a failed send and triggers the offer to open the history window
                ' modally.
                Dim sql As Object
                sql = "SELECT FileEcoExportID, FileDate, ResponseMessage FROM FileEcoExport WHERE Company_ID = " & OpusGlobal.Instance.ActiveBusiness.Blid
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

                ' Counts this company's exports from the last seven days. The reminder appears
                ' only when there are none and SIE export is enabled. The recordset is closed
                ' either way.
                sql = "SELECT FileEcoExportID, FileDate, ResponseMessage FROM FileEcoExport WHERE Company_ID = " & OpusGlobal.Instance.ActiveBusiness.Blid
                sql = sql & " AND FileDate > " & sqlDato(Date.Now.AddDays(-7))
                Dim rs As New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rs.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If rs.EOF And IsSIEEnabled Then
                    MessageBox.Show("Du har inte ""Skickat till LANVIVIO"" på över en vecka och bör göra det snarast. LANVIVIO rekommenderar att " &
                                    "skicka filerna dagligen för bokföring och för att undvika att filerna blir för stora.")
                End If
                rs.Close()

            End If

            ' VB gives And higher precedence than Or, so this reads as (GlbUseKasseDagbok And
            ' _useKassadagbok) Or IsSIEEnabled. cmdEvlevan is hidden first and can only reappear
            ' through the ProgRegn9-negative path below.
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
                        If PUBDBtest Then cmdEvlevan.Enabled = False
                    Else
                        ' Without write-and-delete access to FileTransfer or EcoExport, cmdEvlevan
                        ' becomes visible only when GlbLanvivio is set. Otherwise it stays hidden
                        ' and is disabled. PUBDBtest disables it in every case.
                        If GlbLanvivio = True Then
                            cmdEvlevan.Visible = True
                        Else
                            cmdEvlevan.Enabled = False
                        End If
                        If PUBDBtest Then cmdEvlevan.Enabled = False
                    End If
                End If
            End If

            ' The order of the ElseIf chain matters, because a product matching an earlier test
            ' never reaches a later one. Under ProgRegn9, OverførPB is visible only with
            ' write-and-delete access to FileTransfer or EcoExport. Products matching none of the
            ' tests hide both the transfer and history buttons.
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
        ' Set only after IniSpread1 has run, so it marks the point where grid setup has completed.
        _IsInitialized = True

        ' Runs last so DentalCare hides OverførPB even if the language or economy branches above
        ' made it visible.
        If OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.DentalCare Then
            OverførPB.Visible = False
        End If
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim uID As Integer
        Dim DatoFra As Date
        Dim DatoTil As Date
        Dim List As List(Of Integer)
        ' Reloads the grid for the most recent transfer. This happens only when FinnOvfDatoer
        ' returns True for that transfer ID. The day view is forced on, names are turned off and
        ' locked, and the shared grouping is selected before HentData is called with the transfer
        ' ID.
        uID = HentSisteOvfID()
        If FinnOvfDatoer(DatoFra, DatoTil, uID) Then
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

    ''' <param name="patientDetailsForUntransferedBankPayments">Patientdata formaterat till visning 
    ''' i fel texten.</param>
    Private Function PrepareSIE(ByVal patientDetailsForUntransferedBankPayments As String) As List(Of Integer)

        Dim Resultat As Integer
        Dim TransferStarted As Object
        Dim DatoFra As Date
        Dim DatoTil As Date
        Dim rsList As List(Of Integer)

        ' The list is created up front so every exit path, including the error handler, can return
        ' an empty list instead of Nothing.
        rsList = New List(Of Integer)

        ' Vid Sie-export ska posterna för det aktuella året hämtas, d.v.s.
        ' om man väljer "I år" och det kommer nya kvitton efter bokföringsintervallet,
        ' ska dessa alltså exporteras i samband med nästa export.

        'La till 2013-01-28
        If UpgradeSupport.IsEconomyTypeSie() Then
            ' From here any runtime error jumps to VisErrExit, which rolls back and returns an
            ' empty list.
            On Error GoTo VisErrExit
            chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim factAccs As New clsAccounts
            factAccs.GetByAccountingID(pubCID)
            Dim _fromDate As Date = factAccs.FinancialYearFrom
            Dim _toDate As Date = factAccs.FinancialYearTo
            factAccs = Nothing
            ' The financial year is widened by one year on each side, so a one-year financial year
            ' becomes a three-year window passed to HentData.
            DatoFra = _fromDate.AddYears(-1)
            DatoTil = _toDate.AddYears(1)
            ' Cleared before HentData so the later commit or rollback checks reflect only a
            ' transaction begun during this call on AdoConExp.
            bTransactionStarted = False
            TransferStarted = True
            ' A separate connection with the same connection string and command timeout keeps the
            ' export transaction apart from AdoCon.
            AdoConExp = New ADODB.Connection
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

            ' A result of -1 is treated as failure. The message from resource 3357 is extended
            ' with the patient details when any were passed, and both the ADO transaction and
            ' economyController are rolled back. On Error Resume Next lets the cleanup continue
            ' even if a rollback or close fails.
            If Resultat = -1 Then
                Dim msg As String = LoadResString(3357)
                If patientDetailsForUntransferedBankPayments <> "" Then
                    msg = msg & vbNewLine & vbNewLine & "Det finns icke överförda inbetalningar hos följande patienter:" & vbNewLine & patientDetailsForUntransferedBankPayments
                End If
                DisplayOrLogExportMessage(msg, , False)
                On Error Resume Next
                If bTransactionStarted Then
                    AdoConExp.RollbackTrans()
                    economyController.RollbackExport()

                End If
                AdoConExp.Close()
                AdoConExp = Nothing
                bTransactionStarted = False
                rsList.Clear()
                Return rsList
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
        End If

        ' For economy types other than SIE, rsList is still empty here and TransferStarted is
        ' Nothing. Under Option Strict Off, Nothing tests as False, so only the message is shown
        ' and an empty list is returned.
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

        ' The ADO transaction is committed before economyController, and only when both a
        ' transaction was started and IDs were returned.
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

' The error handler reports the error under the name PrepareSIE. It then undoes whatever part of
' the export had started and returns an empty list, which callers see the same as "nothing
' exported".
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

End Class
