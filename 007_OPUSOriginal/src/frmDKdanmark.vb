' Builds and exports the DKdanmark transfer files for the current worker and clinic, and lets the
' user browse or delete earlier transfers. In "new" mode, SearchForTransfer loads the journal rows
' not yet assigned to a transfer into arrGrid, which is bound to TDBGrid. cmdTransfer then does
' several things in one transaction on its own connection: it advances the provider's running
' number, inserts a DKdanmark header, stamps the journal rows with that header's ID and writes a
' fixed-width text file. In "transferred" mode, SearchTransfered fills a combo with stored
' transfers, and selecting one reloads its rows so the file can be written again. The field
' lngNextRunningTransferNo, set by GetRunningTransferNo and optionally overridden by cmdChange,
' carries the file number between these steps.
Option Strict Off
Option Explicit On

Imports C1.Win.C1TrueDBGrid
Imports ADODB
Imports System.ComponentModel
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmDKdanmark
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' In-memory table behind the grid; its DataTable is the grid's DataSource, cells are addressed
	''' with the col constants below, and cmdTransfer reads the rows back to write the file.
	''' </summary>
	Dim arrGrid As Rome.Service.OPUSXarrayDB

	''' <summary>
	''' Next file number to use; GetRunningTransferNo sets it to the stored maximum plus one,
	''' cmdChange may replace it, and cmdTransfer writes it to ProviderResponsibility and DKdanmark.
	''' </summary>
	Private lngNextRunningTransferNo As Integer

	'Columns in the grid
	Const ColPID As Short = 0
	''' <summary>
	''' Each index here is both a grid column and an arrGrid column; SearchForTransfer sizes arrGrid
	''' to columns 0..14, so adding a column means raising that bound too.
	''' </summary>
	Const colName As Short = 1
	Const colCPR As Short = 2
	Const colFakturanr As Short = 3
	Const colBetDato As Short = 4
	Const colStartDato As Short = 5
	Const colSlutDato As Short = 6
	Const colYdelse As Short = 7
	Const colAntal As Short = 8
	Const colPatientBetaling As Short = 9
	Const colVentMedBetaling As Short = 10
	Const colCorrectionCode As Short = 11
	Const colRateReduction As Short = 12
	Const colPrefix As Short = 13
	Const colNewMember As Short = 14

	'Upgrade Support
	Private Shared m_vb6FormDefInstance As frmDKdanmark
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Default-instance accessor: it creates a new form when none exists or the previous one was
	''' disposed, and raises m_InitializingDefInstance so the constructor registers that new object
	''' as the default.
	''' </summary>
	Public Shared Property DefInstance() As frmDKdanmark
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmDKdanmark()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmDKdanmark)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	Public Sub New()
		MyBase.New()
		' A constructor call made outside DefInstance only becomes the default instance when this
		' form's type declares the assembly entry point; any failure of that reflection check is
		' ignored.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub cboTranfered_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTranfered.SelectedIndexChanged
		Dim lngId As Integer
		Dim rsTemp As ADODB.Recordset

		' The item data of each combo entry is the DKDanmarkID that SearchTransfered stored with
		' it.
		lngId = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboTranfered, cboTranfered.SelectedIndex)

		rsTemp = New ADODB.Recordset
		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		rsTemp.Open("Select * from DKdanmark where DKDanmarkID = " & lngId, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

		' When no header row matches, the text boxes keep whatever they held before, and the rows
		' are still reloaded below.
		If Not rsTemp.EOF Then
			txtEnddate.Text = VB6.Format(rsTemp.Fields("Enddate").Value, "short date")
			txtStartDate.Text = VB6.Format(rsTemp.Fields("Startdate").Value, "short date")
			txtRecords.Text = DataKonv.IkkeNullTall(rsTemp.Fields("Records"))
			txtTotalAmount.Text = VB6.Format(rsTemp.Fields("totalamount").Value, "Standard")
			txtFileNumber.Text = DataKonv.IkkeNullTall(rsTemp.Fields("FileNumber"))
		End If

		rsTemp.Close()

		rsTemp = Nothing

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		' A positive ID makes SearchForTransfer show the rows already linked to this transfer
		' instead of the unassigned ones.
		Call SearchForTransfer(lngId)
	End Sub

	Private Sub SearchTransfered()
		Dim rsTransfered As ADODB.Recordset

		rsTransfered = New ADODB.Recordset

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		' Lists the transfers this worker created between the two date pickers; cboDato0 defaults
		' to three months before today in Form_Load.
		rsTransfered.Open("Select DKDanmarkID,FileNumber,CreationDate from DKdanmark where BID = " & pubIDWorker & " and CreationDate between " & DataKonv.sqlDato(cboDato0.Value, False, "") & " AND " & DataKonv.sqlDato(cboDato1.Value, False, ""), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		' ClearFields empties the combo and the grid first, so each search replaces the list
		' rather than adding to it.
		Call ClearFields()

		Dim item As VB6.ListBoxItem
		Do While Not rsTransfered.EOF
			' The text shows file number and creation date, and the item data carries DKDanmarkID
			' for cboTranfered_SelectedIndexChanged and cmdDelete_Click.
			item = New VB6.ListBoxItem(rsTransfered.Fields("FileNumber").Value & " - " & VB6.Format(rsTransfered.Fields("CreationDate").Value, "short date"), CInt(rsTransfered.Fields("DkDanmarkID").Value))
			cboTranfered.Items.Add(item)
			rsTransfered.MoveNext()
		Loop

		rsTransfered.Close()
		rsTransfered = Nothing

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

	End Sub
	''' <summary>
	''' Fills arrGrid from a union of two grouped queries: lngID &gt; 0 shows the rows of that
	''' stored transfer, and 0 shows rows not yet transferred. Nothing is loaded while the worker
	''' has no numeric ReseptID.
	''' </summary>
	Private Sub SearchForTransfer(Optional ByRef lngID As Integer = 0)
		Dim rsTemp As ADODB.Recordset
		Dim strSQL As String
		Dim lngRecNo As Short
		Dim tempDecimal As Double

		If Val(objWkr.ReseptID) <> 0 Then
			rsTemp = New ADODB.Recordset
			'The columns have to be in the following order (in order to sort the dataset
			' on the important columns):
			' 1. InBetDato = Bet Dato
			' 2. PID = patient id
			' 3. FakturaNr
			' 4. LastDate = SlutDato
			strSQL = "(Select Pasient.ID as PID,FDATO ,PersNr,CorrectionCode,NewMember,DebitingType,MeasureID as Ydelse,[No] as Fakturanummer,Pasient.Navn,Pasient.ForNavn,sum(j2.codex)  as NorradorAnt, "
			' First branch (prefix 2): journal rows tied to an invoice through FaktID. InBetDato
			' is the latest paid entry with code 2000-2400 on that invoice, or the invoice date
			' when there is none.
			strSQL = strSQL & "2 as prefix,count(*) as Antal,sum(J2.Hon - isnull(J2.Fkhon,0)) as Summa,min(J2.Dato) as Start, max(J2.Dato) as Ending , isnull((select max(J1.dato) as Dato from journal as J1 inner join betaling on J1.faktid = betaling.id Where betaling.betalt <> 0 AND betaling.slettet = 0 and J1.kode between 2000 and 2400 AND J1.faktid = J2.faktID),betaling.dato) as InBetDato "
			strSQL = strSQL & " , sum(RateReduction) as sumRateReduction from DKdanmarkJournal inner join (Betaling inner join (Worker inner join  (journal as J2 inner join Pasient on J2.PID = pasient.ID ) on worker.ID = J2.BID) on Betaling.ID = J2.FaktID) on DKdanmarkJournal.Journal_ID = J2.ID "
			If lngID > 0 Then
				strSQL = strSQL & " Where DKdanmark_ID = " & lngID
			Else
				' Unassigned rows must belong to this worker, or to this clinic with a blank or
				' matching ReseptID. They must also be paid or have no balance, not deleted, carry
				' a nonzero fee, have DebitingType other than -1 and a patient with Sikringstype2
				' above zero. cmdTransfer repeats these filters when it stamps the rows.
				strSQL = strSQL & " Where  (J2.bid = " & pubIDWorker & " OR (Betaling.RID = " & pubCID & " AND (ReseptID is Null or ReseptID = '' or ReseptID = " & Val(objWkr.ReseptID) & ")))  AND (Betaling.betalt <> 0 OR Betaling.RestBel = 0) AND Betaling.Slettet = 0 And DKdanmark_ID Is Null And J2.Hon <> 0 And DebitingType <> -1 and Pasient.Sikringstype2 > 0 "
				' An invoice also qualifies when it has a journal entry coded 2000-2300, or when
				' the summed RestBel of type 2 payments with the same number and RID is zero.
				strSQL = strSQL & " AND (Betaling.id IN (Select Faktid from Journal J5 where Kode between 2000 and 2300 AND  J5.FaktID = J2.FaktID) OR "
				strSQL = strSQL & " (Select sum(RestBel) from betaling b2 where no = betaling.NO and b2.type = 2 and Betaling.RID = b2.RID) = 0) "
			End If

			' Second branch (prefix 1): journal rows J1 reached through J2 via BetID, grouped on
			' J2.BetID as invoice number and using J2.dato as the payment date.
			strSQL = strSQL & " Group by Pasient.ID ,FDATO ,PersNr,CorrectionCode,NewMember,DebitingType,MeasureID,[No],Pasient.Navn,Pasient.ForNavn,J2.FaktID,betaling.dato) Union (Select Pasient.ID as PID,FDATO ,PersNr,CorrectionCode,NewMember,DebitingType,MeasureID as Ydelse,J2.BetID as Fakturanummer,Pasient.Navn,Pasient.ForNavn,sum(j1.codex)  as NorradorAnt, "
			strSQL = strSQL & " 1 as prefix,count(*) as Antal ,sum(J1.Hon - isnull(J1.Fkhon,0)) as Summa,min(J1.Dato) as Start, max(J1.Dato) as Ending ,J2.dato ,sum(RateReduction) as sumRateReduction "
			strSQL = strSQL & " from DKdanmarkJournal inner join (Worker inner join (Journal as J2 inner join (journal as J1 inner join Pasient on J1.PID = pasient.ID ) on J2.ID = J1.BetID) on j1.bid = worker.id) on DKdanmarkJournal.Journal_ID = J1.ID "
			If lngID > 0 Then
				strSQL = strSQL & " Where DKdanmark_ID = " & lngID
			Else
				strSQL = strSQL & " Where (J1.bid = " & pubIDWorker & " OR (J2.RID = " & pubCID & " AND (ReseptID is Null or ReseptID = '' or ReseptID = " & Val(objWkr.ReseptID) & "))) "
				strSQL = strSQL & "AND J1.fakturert <> 0 And DKdanmark_ID Is Null And J1.Hon <> 0 And DebitingType <> -1 and Pasient.Sikringstype2 > 0 "
			End If
			' Ordering by column 1 means ordering by PID.
			strSQL = strSQL & " Group by Pasient.ID,FDATO ,PersNr,CorrectionCode,NewMember,DebitingType,MeasureID,J2.BetID,Pasient.Navn,Pasient.ForNavn,J2.dato) order by InBetDato,1, fakturanummer "
			Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
			rsTemp.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			arrGrid.Clear()
			' Resets arrGrid to zero rows and 15 columns (0..14); AppendRows below then grows it
			' one row per record.
			arrGrid.ReDim(0, -1, 0, 14)

			lngRecNo = -1
			Do While Not rsTemp.EOF
				lngRecNo = lngRecNo + 1
				arrGrid.AppendRows()

				arrGrid(lngRecNo, ColPID) = CInt(rsTemp.Fields("PID").Value)
				arrGrid(lngRecNo, colName) = rsTemp.Fields("Navn").Value & " " & rsTemp.Fields("Fornavn").Value
				arrGrid(lngRecNo, colCPR) = DKCreateCPR(rsTemp.Fields("FDato").Value, rsTemp.Fields("persnr").Value)
				arrGrid(lngRecNo, colYdelse) = DataKonv.IkkeNullTall(rsTemp.Fields("Ydelse"))
				Select Case DataKonv.IkkeNullTall(rsTemp.Fields("Ydelse"))
					' For these Ydelse codes the quantity is the summed codex when that sum is not
					' null; every other code, or a null sum, uses the row count.
					Case 501300, 509944, 501150, 509985, 501600, 501601, 501605, 501606, 509945, 509946, 509947
						If Not IsDBNull(rsTemp.Fields("NorradorAnt").Value) Then
							arrGrid(lngRecNo, colAntal) = DataKonv.IkkeNullTall(rsTemp.Fields("NorradorAnt"))
						Else
							arrGrid(lngRecNo, colAntal) = DataKonv.IkkeNullTall(rsTemp.Fields("Antal"))
						End If
					Case Else
						arrGrid(lngRecNo, colAntal) = DataKonv.IkkeNullTall(rsTemp.Fields("Antal"))
				End Select

				Select Case DataKonv.IkkeNullTall(rsTemp.Fields("CorrectionCode"))
					' Correction code 1 flips the sign of the amount; every other code keeps it as
					' queried.
					Case 1
						arrGrid(lngRecNo, colPatientBetaling) = VB6.Format(DataKonv.IkkeNullTall(-1 * rsTemp.Fields("Summa").Value), "Fixed")
					Case 2, 3
						arrGrid(lngRecNo, colPatientBetaling) = VB6.Format(DataKonv.IkkeNullTall(rsTemp.Fields("Summa")), "Fixed")
					Case Else
						arrGrid(lngRecNo, colPatientBetaling) = VB6.Format(DataKonv.IkkeNullTall(rsTemp.Fields("Summa")), "Fixed")
				End Select

				' The running total adds the formatted value back as a Double, so rows with code 1
				' lower the footer; cmdTransfer later parses this footer as the control total.
				tempDecimal = tempDecimal + CDbl(arrGrid(lngRecNo, colPatientBetaling))

				arrGrid(lngRecNo, colBetDato) = VB6.Format(rsTemp.Fields("InBetDato").Value, "Short date")
				arrGrid(lngRecNo, colStartDato) = VB6.Format(rsTemp.Fields("Start").Value, "Short date")
				arrGrid(lngRecNo, colSlutDato) = VB6.Format(rsTemp.Fields("Ending").Value, "Short date")
				arrGrid(lngRecNo, colFakturanr) = DataKonv.IkkeNullTall(rsTemp.Fields("Fakturanummer"))
				arrGrid(lngRecNo, colPrefix) = CShort(rsTemp.Fields("Prefix").Value)
				arrGrid(lngRecNo, colVentMedBetaling) = DataKonv.IkkeNullTall(rsTemp.Fields("DebitingType"))
				arrGrid(lngRecNo, colCorrectionCode) = DataKonv.IkkeNullTall(rsTemp.Fields("CorrectionCode"))
				arrGrid(lngRecNo, colNewMember) = DataKonv.IkkeNullTall(rsTemp.Fields("NewMember"))
				arrGrid(lngRecNo, colRateReduction) = VB6.Format(DataKonv.IkkeNullTall(rsTemp.Fields("sumRateReduction")), "Fixed")
				rsTemp.MoveNext()
			Loop

			' The footer holds the total in "Standard" format, which cmdTransfer converts back
			' with CDbl.
			TDBGrid.Columns.Item(colPatientBetaling).FooterText = VB6.Format(tempDecimal, "Standard")

			rsTemp.Close()
			rsTemp = Nothing
			TDBGrid.DataSource = arrGrid.DataTable
			' The transfer button is only toggled when listing unassigned rows, and only enabled
			' when at least one row was found.
			If lngID > 0 Then
				TDBGrid.Text = LoadResString(7147) & " " & cboTranfered.Text & LoadResString(26) & ": " & objWkr.Name
			Else
				TDBGrid.Text = LoadResString(7148) & ": " & objWkr.Name
				If arrGrid.Count > 0 Then
					cmdTransfer.Enabled = True
				Else
					cmdTransfer.Enabled = False
				End If
			End If
		Else
			' Without a ReseptID the grid is emptied but keeps its 15 columns.
			arrGrid.Clear()
			arrGrid.ReDim(0, -1, 0, 14)
		End If
		TDBGrid.Rebind(True)

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		On Error GoTo ErrorHandler
		Dim lngID As Integer
		Dim strSQL As String
		Dim W As Short
		Dim rsTemp As ADODB.Recordset

		' Deleting requires the Control key: GetAsyncKeyState must return exactly &H8001, meaning
		' the key is down and was pressed since the previous query.
		W = GetAsyncKeyState(VK_CONTROL)

		If W <> &H8001S Then Exit Sub

		' The transfer to delete is the one selected in cboTranfered.
		lngID = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboTranfered, cboTranfered.SelectedIndex)

		strSQL = "SELECT TransferDK, FileNumber" & _
				" FROM ProviderResponsibility AS P LEFT JOIN DKDanmark AS D" & _
				" ON P.ProviderResponsibilityID = D.ProviderResponsibility_ID" & _
				" WHERE DKDanmarkID = " & lngID

		rsTemp = New ADODB.Recordset

		rsTemp.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

		If Not rsTemp.EOF Then
			' When the deleted transfer carries the provider's current running number, the counter
			' drops by one so that number is handed out again.
			If rsTemp.Fields("TransferDK").Value = rsTemp.Fields("FileNumber").Value Then
				rsTemp.Fields("TransferDK").Value -= 1
				rsTemp.Update()
			End If
		End If

		rsTemp.Close()
		rsTemp = Nothing

		' The header row is deleted first; the journal links are then cleared so those rows show
		' up again as not transferred.
		strSQL = "Delete from DKDanmark where DKDanmarkID = " & lngID
		sqlExecute(strSQL, 0, True)

		strSQL = "Update DKdanmarkJournal set DKDanmark_ID = Null where  DKDanmark_ID = " & lngID
		sqlExecute(strSQL, 0, True)

		Call SearchTransfered()

		' Refreshes the label and, as a side effect, lngNextRunningTransferNo.
		lblLastNoData.Text = GetRunningTransferNo()

		Exit Sub
		ErrorHandler:
		VisErr("cmdDelete_Click, frmDKDanmark")
		Err.Clear()
	End Sub

	Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click

		Call ClearFields()
		' Option 0 searches rows waiting for transfer; option 1 lists stored transfers within the
		' date range.
		Select Case True
			Case optShow(0).Checked
				Call SearchForTransfer()
			Case optShow(1).Checked
				Call SearchTransfered()
		End Select

	End Sub

	''' <summary>
	''' Writes the transfer file. In new mode it first records the transfer in the database inside a
	''' transaction that is committed only after the file is closed; in transferred mode it reuses
	''' the number and dates of the selected transfer.
	''' </summary>
	Private Sub cmdTransfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTransfer.Click
		On Error GoTo ErrHandler

		Dim dbCon As ADODB.Connection = Nothing
		Dim rsTransfer As ADODB.Recordset
		Dim lngTransferCount As Integer
		Dim lngDKid As Integer
		Dim strLine As String = "", i As Short, lngPos As Integer
		Dim blnOK As Boolean
		Dim strFilename As String = ""

		' A worker without a ReseptID cannot transfer, because that ID forms the file name and the
		' start of every line.
		If objWkr.ReseptID = "" Then
			UserMessage.ShowInformation(Me, LoadResString(7146))
			Exit Sub
		End If

		Dim dtFraDate As Date, dtTilDate As Date
		Dim intLines As Short
		Dim intInControl As Short
		Dim dblInControl As Double

		Dim dlgSave As New SaveFileDialog

		If arrGrid.Count > 0 Then
			If optShow(0).Checked Then

				' A separate connection holds the transaction, so the provider counter, the header
				' insert and both journal updates commit or roll back together.
				dbCon = New ADODB.Connection
				dbCon.ConnectionString = AdoCon.ConnectionString
				dbCon.Open()
				dbCon.BeginTrans()

				lngTransferCount = lngNextRunningTransferNo

				rsTransfer = New ADODB.Recordset
				rsTransfer.Open("SELECT * FROM ProviderResponsibility WHERE ProviderNo = " & Val(objWkr.ReseptID) & " AND RID = " & pubCID, dbCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				' Inserts the ProviderResponsibility row for this provider and clinic on first
				' use, otherwise overwrites its TransferDK with the number being used now.
				If rsTransfer.EOF Then
					rsTransfer.AddNew()
					rsTransfer.Fields("ProviderNo").Value = objWkr.ReseptID
					rsTransfer.Fields("RID").Value = pubCID
					rsTransfer.Fields("TransferDK").Value = lngNextRunningTransferNo
					rsTransfer.Update()
				Else
					rsTransfer.Fields("TransferDK").Value = lngNextRunningTransferNo
					rsTransfer.Update()
				End If
				lngPos = rsTransfer.Fields("ProviderResponsibilityID").Value
				rsTransfer.Close()
				rsTransfer = Nothing

				' The new period starts at the latest end date of this provider's earlier
				' transfers.
				dtFraDate = Date.FromOADate(DataKonv.IkkeNullTall(sqlGet("Select max(Enddate) from DKdanmark where ProviderResponsibility_ID = " & lngPos, True, Nothing)))
				' When the lookup yields the zero OLE date, there is no earlier end date and the
				' start date of the first grid row is used instead.
				If dtFraDate = Date.FromOADate(0) Then
					dtFraDate = arrGrid(0, colStartDato)
				End If

				rsTransfer = New ADODB.Recordset
				rsTransfer.Open("Select * from DKdanmark", dbCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				rsTransfer.AddNew()
				rsTransfer.Fields("BID").Value = pubIDWorker
				rsTransfer.Fields("CreationDate").Value = Today
				rsTransfer.Fields("Startdate").Value = VB6.Format(dtFraDate, "short date")
				rsTransfer.Fields("Enddate").Value = VB6.Format(Today, "short date")
				dtTilDate = VB6.Format(Today, "short date")
				' Total and record count come from the grid: the footer total and the row count
				' plus one.
				rsTransfer.Fields("totalamount").Value = CDbl(TDBGrid.Columns.Item(colPatientBetaling).FooterText)
				rsTransfer.Fields("FileNumber").Value = lngNextRunningTransferNo
				rsTransfer.Fields("Records").Value = arrGrid.Count + 1
				rsTransfer.Fields("ProviderResponsibility_ID").Value = lngPos
				rsTransfer.Update()
				' The generated key is read after Update and used to link the journal rows.
				lngDKid = rsTransfer.Fields("DkDanmarkID").Value
				rsTransfer.Close()
				rsTransfer = Nothing

				' These two updates must keep the same filters as the unassigned branches of
				' SearchForTransfer, so that the rows stamped are the rows shown and written to
				' the file.
				dbCon.Execute("Update DKdanmarkJournal set  DKdanmarkJournal.DKDanmark_ID = " & lngDKid & " where DKdanmarkJournalID in (Select DKdanmarkJournalID from DKdanmarkJournal inner join (Betaling inner join (Worker inner join (journal as J2 inner join Pasient on J2.PID = pasient.ID ) on worker.ID = J2.BID) on Betaling.ID = J2.FaktID) on DKdanmarkJournal.Journal_ID = J2.ID where (J2.bid = " & pubIDWorker & " OR (Betaling.RID = " & pubCID & " AND (ReseptID is Null or ReseptID = '' or ReseptID = " & Val(objWkr.ReseptID) & "))) AND (Betaling.betalt <> 0 OR Betaling.RestBel = 0) AND Betaling.Slettet = 0 AND DKdanmark_ID Is Null and J2.Hon <> 0 AND DebitingType <> -1 and Pasient.Sikringstype2 > 0 AND (Betaling.id IN (Select Faktid from Journal J5 where Kode between 2000 and 2300 AND  J5.FaktID = J2.FaktID) OR   (Select sum(RestBel) from betaling b2 where no = betaling.NO and b2.type = 2 and Betaling.RID = b2.RID) = 0))")

				dbCon.Execute("Update DKdanmarkJournal set DKdanmarkJournal.DKDanmark_ID = " & lngDKid & " where DKdanmarkJournalID in (Select DKdanmarkJournalID from DKdanmarkJournal inner join (Worker inner join (Journal as J2 inner join (journal as J1 inner join Pasient on J1.PID = pasient.ID ) on J2.ID = J1.BetID) on j1.bid = worker.id) on DKdanmarkJournal.Journal_ID = J1.ID where (J1.bid = " & pubIDWorker & " OR (J2.RID = " & pubCID & " AND (ReseptID is Null or ReseptID = '' or ReseptID = " & Val(objWkr.ReseptID) & "))) AND J1.fakturert <> 0 And DKdanmark_ID Is Null and J1.Hon <> 0 AND DebitingType <> -1 and Pasient.Sikringstype2 > 0 ) ")

			Else

				' Re-export: file number and period come from the text boxes filled when a stored
				' transfer was selected.
				lngTransferCount = Val(txtFileNumber.Text)
				dtFraDate = txtStartDate.Text
				dtTilDate = txtEnddate.Text

			End If

			Err.Clear()
			' Errors while resolving the export folder are swallowed; every failure path falls
			' back to a "danmark" folder under the application path and creates it when missing.
			On Error Resume Next

			strFilename = OPUS.Global.OpusGlobal.Instance.Setting.GetSetting(11000, 23)

			If Trim(strFilename) = "" Then
				strFilename = VB6.GetPath & "\danmark"
				If Dir(strFilename, FileAttribute.Directory) = "" Then
					MkDir(strFilename)
				End If
			ElseIf Dir(strFilename, FileAttribute.Directory) = "" Then
				strFilename = VB6.GetPath & "\danmark"
				If Dir(strFilename, FileAttribute.Directory) = "" Then
					MkDir(strFilename)
				End If
			End If
			If Err.Number <> 0 Then
				strFilename = VB6.GetPath & "\danmark"
				If Dir(strFilename, FileAttribute.Directory) = "" Then
					MkDir(strFilename)
				End If
				Err.Clear()
			End If

			On Error GoTo ErrHandler
			blnOK = False
			With dlgSave
				.Title = LoadResString(4957)
				.CheckPathExists = True
				' The extension is the file number padded to three digits, and the name is the
				' ReseptID padded to seven; for example, ReseptID 1234 and number 5 give
				' 0001234.005.
				.Filter = "(*." & Microsoft.VisualBasic.Right("000" & lngTransferCount, 3) & ")|" & "*." & Microsoft.VisualBasic.Right("000" & lngTransferCount, 3)
				.FileName = strFilename & "\" & Microsoft.VisualBasic.Right("0000000" & objWkr.ReseptID, 7) & "." & Microsoft.VisualBasic.Right("000" & lngTransferCount, 3)
			End With

			' Loops until a file name is accepted. A cancelled dialog keeps the proposed name, and
			' answering No to the overwrite question shows the dialog again.
			Do While Not blnOK
				If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
					strFilename = dlgSave.FileName
				End If
				If Dir(strFilename) <> "" Then
					If UserMessage.ShowQuestion(Me, LoadResString(7149)) = Windows.Forms.DialogResult.No Then
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
					Else
						blnOK = True
					End If
				Else
					blnOK = True
				End If

			Loop
			' Saves a folder derived from the chosen file back to the same setting for next time.
			OPUS.Global.OpusGlobal.Instance.Setting.SaveSetting(11000, 23, CurDir(strFilename))

			' The line count starts at rows plus one and the control sum at the footer total. Each
			' row with correction code 2 or 3 adds a line and its rate reduction; for example, 4
			' rows with one code-2 row give 6 lines.
			intLines = arrGrid.Count + 1
			dblInControl = CDbl(TDBGrid.Columns.Item(colPatientBetaling).FooterText)

			For i = 0 To arrGrid.Count - 1
				Select Case arrGrid(i, colCorrectionCode)

					Case 2, 3
						intLines = intLines + 1
						dblInControl = dblInControl + CDbl(arrGrid(i, colRateReduction))
				End Select
			Next i

			' File number 1 is fixed; ErrHandler closes it on failure.
			FileOpen(1, strFilename, OpenMode.Output)

			' Every line starts with the ReseptID padded to 7 digits followed by the file number
			' padded to 5, for example 0001234 and 00005.
			strLine = Microsoft.VisualBasic.Right("0000000" & objWkr.ReseptID, 7) & Microsoft.VisualBasic.Right("00000" & lngTransferCount, 5)
			' In the header, the line count is padded to 5 digits and the control sum is written
			' in hundredths padded to 9; for example, 1234.50 becomes 000123450.
			PrintLine(1, strLine & "000012DK503 OPUS " & VB6.Format(Today, "YYYYMMDD") & VB6.Format(dtFraDate, "YYYYMMDD") & VB6.Format(dtTilDate, "YYYYMMDD") & Microsoft.VisualBasic.Right("00000" & intLines, 5) & Microsoft.VisualBasic.Right("000000000" & CStr(dblInControl * 100), 9) & Space(23))
			intInControl = 0

			' Detail lines are numbered from 2 upward with intInControl + 2, padded to 5 digits.
			For i = 0 To arrGrid.Count - 1
				Select Case arrGrid(i, colCorrectionCode)
					Case 2, 3
						' Rows with code 2 or 3 give two lines: first the patient amount with a
						' "0" correction field, then the rate reduction with the row's own code.
						' The extra increment keeps numbering consecutive; for example, a code-0
						' row gets 00002, and a following code-2 row gets 00003 and 00004.
						PrintLine(1, strLine & Microsoft.VisualBasic.Right("00000" & intInControl + 2, 5) & "3" & arrGrid(i, colPrefix) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colFakturanr), 9) & VB6.Format(arrGrid(i, colBetDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colStartDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colSlutDato), "YYYYMMDD") & Microsoft.VisualBasic.Right(Space(10) & Replace(arrGrid(i, colCPR), "-", ""), 10) & Microsoft.VisualBasic.Right("00000000" & arrGrid(i, colYdelse), 8) & Microsoft.VisualBasic.Right("00" & arrGrid(i, colAntal), 2) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colPatientBetaling) * 100, 9) & "0" & arrGrid(i, colVentMedBetaling) & arrGrid(i, colNewMember) & Space(6))
						intInControl = intInControl + 1
						PrintLine(1, strLine & Microsoft.VisualBasic.Right("00000" & intInControl + 2, 5) & "3" & arrGrid(i, colPrefix) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colFakturanr), 9) & VB6.Format(arrGrid(i, colBetDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colStartDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colSlutDato), "YYYYMMDD") & Microsoft.VisualBasic.Right(Space(10) & Replace(arrGrid(i, colCPR), "-", ""), 10) & Microsoft.VisualBasic.Right("00000000" & arrGrid(i, colYdelse), 8) & Microsoft.VisualBasic.Right("00" & arrGrid(i, colAntal), 2) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colRateReduction) * 100, 9) & arrGrid(i, colCorrectionCode) & arrGrid(i, colVentMedBetaling) & arrGrid(i, colNewMember) & Space(6))
					Case Else
						PrintLine(1, strLine & Microsoft.VisualBasic.Right("00000" & intInControl + 2, 5) & "3" & arrGrid(i, colPrefix) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colFakturanr), 9) & VB6.Format(arrGrid(i, colBetDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colStartDato), "YYYYMMDD") & VB6.Format(arrGrid(i, colSlutDato), "YYYYMMDD") & Microsoft.VisualBasic.Right(Space(10) & Replace(arrGrid(i, colCPR), "-", ""), 10) & Microsoft.VisualBasic.Right("00000000" & arrGrid(i, colYdelse), 8) & Microsoft.VisualBasic.Right("00" & arrGrid(i, colAntal), 2) & Microsoft.VisualBasic.Right("000000000" & arrGrid(i, colPatientBetaling) * 100, 9) & arrGrid(i, colCorrectionCode) & arrGrid(i, colVentMedBetaling) & arrGrid(i, colNewMember) & Space(6))
				End Select
				intInControl = intInControl + 1
			Next i

			' The transaction is committed only once the file has been written and closed.
			FileClose(1)

			If optShow(0).Checked Then
				dbCon.CommitTrans()
				dbCon.Close()
				dbCon = Nothing
				Call ClearFields()
			End If
			' Re-reads the stored maximum, so the label and the next number reflect the transfer
			' just made.
			lblLastNoData.Text = GetRunningTransferNo()
		End If

		dlgSave = Nothing
		Exit Sub

' Undoes the database changes of a new transfer and closes the file; every error number except
' 32755 is reported.
ErrHandler:
		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		FileClose(1)
		If optShow(0).Checked Then
			dbCon.RollbackTrans()
			dbCon.Close()
			dbCon = Nothing
		End If
		If Err.Number <> 32755 Then
			VisErr("frmDKdanmark, cmdTransfer_Click")
		End If

	End Sub

	Private Sub frmDKdanmark_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler

		FormatMSDate(cboDato0)
		FormatMSDate(cboDato1)
		' The transferred-list search defaults to the last three months.
		cboDato0.Value = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -3, Today)

		Translate()

		arrGrid = New Rome.Service.OPUSXarrayDB
		Call IniGrid()

		' The delete button is only shown when Control is held while the form opens.
		If GetAsyncKeyState(VK_CONTROL) = &H8001S Then
			cmdDelete.Visible = True
		End If
		' Also initialises lngNextRunningTransferNo before any transfer can run.
		lblLastNoData.Text = GetRunningTransferNo()
		Exit Sub

ErrorHandler:
		VisErr("frmDKdanmark, Form_Load")
		Err.Clear()
		On Error Resume Next
		Me.Close()
	End Sub
	Private Sub Translate()

		Me.Text = LoadResString(7002)

		cmdClose.Text = LoadResString(4)
		cmdTransfer.Text = LoadResString(3371)
		lblStartDate.Text = LoadResString(17)
		lblEnddate.Text = LoadResString(18)
		cmdSelect.Text = LoadResString(22)
		fraDKdanmark.Text = LoadResString(4898)
		optShow(0).Text = LoadResString(7131)
		optShow(1).Text = LoadResString(7132)
		fraTransfered.Text = LoadResString(7133)
		lblPakkenummer.Text = LoadResString(7134)
		lblRecords.Text = LoadResString(7135)
		lblAmount.Text = LoadResString(7136)
		lblLastNo.Text = LoadResString(7150) & ":"
		cmdChange.Text = LoadResString(7151) & ":"

	End Sub

	''' <summary>
	''' Sets widths, captions and alignment of the visible grid columns. Columns with NumberFormat
	''' "FormatText Event" get their display text from TDBGrid_FormatText.
	''' </summary>
	Private Sub IniGrid()
		Dim s As C1.Win.C1TrueDBGrid.Split

		TDBGrid.ColumnFooters = True
		TDBGrid.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Anchored

		s = TDBGrid.Splits.Item(0)
		s.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

		' col id
		s.DisplayColumns(0).Width = 0
		s.DisplayColumns(0).Visible = False

		' col CPR
		s.DisplayColumns.Item(2).Width = 1100
		s.DisplayColumns.Item(2).DataColumn.Caption = LoadResString(5524)

		'  col Ydelse --------------------------------------------
		s.DisplayColumns.Item(colYdelse).Width = 600
		s.DisplayColumns.Item(colYdelse).DataColumn.Caption = LoadResString(5516)
		s.DisplayColumns.Item(colYdelse).Style.HorizontalAlignment = AlignHorzEnum.Far

		'  col Antal --------------------------------------------
		s.DisplayColumns.Item(colAntal).Width = 600
		s.DisplayColumns.Item(colAntal).DataColumn.Caption = LoadResString(3195)
		s.DisplayColumns.Item(colAntal).Style.HorizontalAlignment = AlignHorzEnum.Far

		'  col PatientBetaling --------------------------------------------
		s.DisplayColumns.Item(colPatientBetaling).Width = 900
		s.DisplayColumns.Item(colPatientBetaling).DataColumn.Caption = LoadResString(402)
		s.DisplayColumns.Item(colPatientBetaling).DataColumn.NumberFormat = "Fixed"
		s.DisplayColumns.Item(colPatientBetaling).Style.HorizontalAlignment = AlignHorzEnum.Far

		' col Betalingsdato
		s.DisplayColumns.Item(colBetDato).Width = 1000
		s.DisplayColumns.Item(colBetDato).DataColumn.Caption = LoadResString(7145)

		' col From Date
		s.DisplayColumns.Item(colStartDato).Width = 1000
		s.DisplayColumns.Item(colStartDato).DataColumn.Caption = LoadResString(7144)

		' col To Date
		s.DisplayColumns.Item(colSlutDato).Width = 1000
		s.DisplayColumns.Item(colSlutDato).DataColumn.Caption = LoadResString(7143)

		'  col Fakturanr --------------------------------------------
		s.DisplayColumns.Item(colFakturanr).Width = 900
		s.DisplayColumns.Item(colFakturanr).DataColumn.Caption = LoadResString(4275)
		s.DisplayColumns.Item(colFakturanr).Style.HorizontalAlignment = s.Style.HorizontalAlignment

		'  col VentMedBetaling --------------------------------------------
		s.DisplayColumns.Item(colVentMedBetaling).Width = 600
		s.DisplayColumns.Item(colVentMedBetaling).DataColumn.Caption = LoadResString(7142)
		s.DisplayColumns.Item(colVentMedBetaling).DataColumn.NumberFormat = "FormatText Event"

		' col Correction Code --------------------------------------------
		s.DisplayColumns.Item(colCorrectionCode).DataColumn.Caption = LoadResString(8891)
		s.DisplayColumns.Item(colCorrectionCode).Width = 1100
		s.DisplayColumns.Item(colCorrectionCode).DataColumn.NumberFormat = "FormatText Event"

		' The name column takes the width left over after the fixed columns; Form_Resize repeats
		' this calculation.
		s.DisplayColumns.Item(1).Width = TDBGrid.Width - Compatibility.VB6.TwipsToPixelsX(8220)
		s.DisplayColumns.Item(1).DataColumn.Caption = LoadResString(29)

		s.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
		s.RecordSelectors = False
		s.ExtendRightColumn = True
		s.AllowColSelect = False
		s.AllowColMove = False

		s = Nothing
	End Sub

	Private Sub frmDKdanmark_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim Cancel As Short = eventArgs.Cancel
		' Releases objWkr when the form closes; the Cancel value is written back unchanged.
		objWkr = Nothing
		eventArgs.Cancel = Cancel
	End Sub

	Private Sub frmDKdanmark_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		On Error Resume Next

		' Only resizes above a minimum form size, and keeps the name column at least 2000 twips
		' wide.
		If Height > Compatibility.VB6.TwipsToPixelsY(3000) And Width > Compatibility.VB6.TwipsToPixelsX(5200) Then
			With TDBGrid
				.Splits.Item(0).DisplayColumns.Item(1).Width = .Width - Compatibility.VB6.TwipsToPixelsX(8220)
				If .Splits.Item(0).DisplayColumns.Item(1).Width < Compatibility.VB6.TwipsToPixelsX(2000) Then .Splits.Item(0).DisplayColumns.Item(1).Width = Compatibility.VB6.TwipsToPixelsX(2000)
			End With
		End If

	End Sub

	''' <summary>
	''' Any change of mode clears the grid and list. Mode 0 (rows to transfer) disables the date
	''' range and the transferred frame; mode 1 enables them.
	''' </summary>
	Private Sub optShow_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optShow.CheckedChanged
		If eventSender.Checked Then
			Dim Index As Short = optShow.GetIndex(eventSender)

			Call ClearFields()
			Select Case Index
				Case 0
					fraTransfered.Enabled = False
					cboDato0.Enabled = False
					cboDato1.Enabled = False
				Case 1
					cboDato0.Enabled = True
					cboDato1.Enabled = True
					fraTransfered.Enabled = True
			End Select

		End If
	End Sub

	Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
        On Error Resume Next

        ' Moving to column 0 makes Text return the patient ID of the current row.
        TDBGrid.Col = 0

        PasVelg(Me.TDBGrid.Text, False)

	End Sub

	Private Sub TDBGrid_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles TDBGrid.FetchCellTips
		' A tip is only given for the payment-wait column when the row index is -1; every other
		' cell gets none.
		If e.ColIndex = colVentMedBetaling And e.Row = -1 Then
			e.CellTip = LoadResString(7141)
		Else
			e.CellTip = ""
		End If
	End Sub

	''' <summary>
	''' Empties the transfer list, the header text boxes, the grid and its footer total; the grid is
	''' rebound to an arrGrid with no rows and no columns.
	''' </summary>
	Private Sub ClearFields()

		cboTranfered.Items.Clear()
		txtEnddate.Text = ""
		txtStartDate.Text = ""
		txtRecords.Text = ""
		txtTotalAmount.Text = ""

		TDBGrid.Text = ""
		arrGrid.ReDim(0, -1, 0, -1)
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		TDBGrid.Columns.Item(colPatientBetaling).FooterText = ""

	End Sub

	Private Sub TDBGrid_FormatText(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles TDBGrid.FormatText
		Select Case e.ColIndex
			Case colVentMedBetaling
				' A payment-wait value of 8 is shown as "J" and any other value as "N"; the stored
				' value stays numeric for the export.
				If CDbl(e.Value) = 8 Then
					e.Value = "J"
				Else
					e.Value = "N"
				End If

			Case colCorrectionCode
				' Correction codes 0 to 3 are replaced by resource texts, and any other value is
				' shown as stored.
				Select Case e.Value
					Case 0
						e.Value = LoadResString(7137)
					Case 1
						e.Value = LoadResString(7138)
					Case 2
						e.Value = LoadResString(7139)
					Case 3
						e.Value = LoadResString(7140)
				End Select


		End Select
	End Sub
	''' <summary>
	''' Returns the highest TransferDK stored for this provider and clinic, or 0 when there is none.
	''' It also sets lngNextRunningTransferNo to that value plus one; under Resume Next a failing
	''' query also yields 0 and 1.
	''' </summary>
	Private Function GetRunningTransferNo() As Integer
		On Error Resume Next
		Dim strSQL As String
		Dim rsFileNumber As ADODB.Recordset

		GetRunningTransferNo = 0

		strSQL = "SELECT MAX(TransferDK) AS RunningNo" & _
				" FROM ProviderResponsibility" & _
				" WHERE ProviderNo = " & Val(objWkr.ReseptID) & _
				" AND RID = " & pubCID

		rsFileNumber = New ADODB.Recordset

		rsFileNumber.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

		If Not rsFileNumber.EOF Then
			GetRunningTransferNo = DataKonv.IkkeNullTall(rsFileNumber.Fields("RunningNo"))
		End If

		rsFileNumber.Close()
		rsFileNumber = Nothing

		lngNextRunningTransferNo = GetRunningTransferNo + 1

	End Function


	''' <summary>
	''' Lets the user override the next file number, in memory only; it is stored in the database
	''' when the next new transfer runs.
	''' </summary>
	Private Sub cmdChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.Click

		Dim lngStartValue

		On Error Resume Next
		lngStartValue = InputBox(LoadResString(7152) & " " & CStr(lngNextRunningTransferNo) & ". " & vbNewLine & LoadResString(7153), "")

		' A number too large for Integer raises an error on assignment, which Resume Next turns
		' into the warning below.
		If IsNumeric(lngStartValue) Then

			Dim lngNewNo As Integer = lngStartValue
			If Err.Number <> 0 Then
				UserMessage.ShowWarning(Me, LoadResString(7154))
			Else
				If UserMessage.ShowQuestion(Me, LoadResString(7155) & " " & lngNewNo & "?") = Windows.Forms.DialogResult.Yes Then
					lngNextRunningTransferNo = lngNewNo
				End If
			End If
		Else
			' Empty input, as from Cancel, is silently ignored; any other non-numeric text shows a
			' warning.
			If lngStartValue <> "" Then UserMessage.ShowWarning(Me, LoadResString(7154))
		End If

	End Sub
End Class
