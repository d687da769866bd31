' Posts pending cash and card items into the TransReg ledger, and sets or clears a per-business
' lock flag. On load the form fills its captions and, when StartaAutomatiskt is set, calls the
' start button handler once. fStartNO reads the unlinked EcoExportItem rows for the current
' license and numbers them with consecutive TransIDs that follow the current maximum. Each row's
' insert and back-link update run on ConnTemp, so they commit together after the loop.
' SomethingToImport counts rows in a separate sexport table, and CheckSetSparr drives Ansvar.Sparr
' from the sign of a summed balance.
Option Strict Off
Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.Aktiv

Namespace OPUS.Kassa
Partial Friend Class frmImport
	Inherits OPUS.UI.General.frmBase

	
	''' <summary>
	''' Returns True when the current license (gsBusinessLicenseID) has at least one sexport row
	''' with overfort = 0.
	''' </summary>
	Public Function SomethingToImport() As Boolean
		Dim strSQLImportItems As String
		Dim rstImportItems As ADODB.Recordset
		
		' Kolla om det finns något att importera
		strSQLImportItems = "SELECT count(*) as NumRows " & "FROM sexport " & "where overfort = 0 AND RID = " & gsBusinessLicenseID
		rstImportItems = New ADODB.Recordset
		rstImportItems.Open(strSQLImportItems, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		' A count query always returns one row, so the field is read without an EOF check. ADO
		' matches field names without regard to case, so "numRows" finds the NumRows alias.
		If rstImportItems.Fields("numRows").Value > 0 Then
			SomethingToImport = True
			rstImportItems.Close()
		Else
			SomethingToImport = False
			rstImportItems.Close()
		End If
	End Function
	
	''' <summary>
	''' Adds up Belopp over TransReg rows with status 'Ö' on KontoID 1240 for gsBusiness_ID.
	''' Example: rows of -200 and 150 sum to -50, so Sparr is set to 1 and True is returned. A sum
	''' of 0 or more returns False and clears Sparr only if SparrIsOn.
	''' </summary>
	Private Function CheckSetSparr() As Boolean
		Dim bTemp As Boolean
		Dim bBelopp As Decimal
		Dim rstCheck As ADODB.Recordset
		Dim strSQL As String
		
		bTemp = False
		bBelopp = 0
		rstCheck = New ADODB.Recordset
		
		strSQL = "SELECT * from transreg where status = 'Ö' and kontoID = 1240 and Business_ID = " & gsBusiness_ID
		rstCheck.Open(strSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		Do While Not rstCheck.EOF
			bBelopp = bBelopp + rstCheck.Fields("Belopp").Value
			rstCheck.MoveNext()
		Loop 
		rstCheck.Close()
		rstCheck = Nothing
		If bBelopp = 0 Then
			bTemp = False
			If SparrIsOn Then
				strSQL = "Update Ansvar set Sparr = 0 where Business_ID = " & gsBusiness_ID
				ConnOpus.Execute(strSQL)
				Call MsgBox(LoadResString(780), MsgBoxStyle.Information, LoadResString(781))
			End If
		End If
		' A negative balance is the only case that sets the lock. It is written even if the lock
		' is already on, and no message is shown.
		If bBelopp < 0 Then
			bTemp = True
			strSQL = "Update Ansvar set Sparr = 1 where Business_ID = " & gsBusiness_ID
			ConnOpus.Execute(strSQL)
		End If
		' The positive case does the same as the zero case: it clears the lock and shows message
		' 780 only when SparrIsOn reports it as set.
		If bBelopp > 0 Then
			bTemp = False
			If SparrIsOn Then
				strSQL = "Update Ansvar set Sparr = 0 where Business_ID = " & gsBusiness_ID
				ConnOpus.Execute(strSQL)
				Call MsgBox(LoadResString(780), MsgBoxStyle.Information, LoadResString(781))
			End If
		End If
		CheckSetSparr = bTemp
	End Function
	
	''' <summary>
	''' Runs the lock check for its database side effects and ignores the returned flag.
	''' </summary>
	Private Sub Command1_Click()
		CheckSetSparr()
	End Sub
	
	''' <summary>
	''' Fills button, label and form captions from resource strings.
	''' </summary>
	Public Overrides Sub Translate()
		cmdAvbryt.Text = LoadResString(4)
		cmdStarta.Text = LoadResString(10)
		Label2.Text = LoadResString(790)
		Label1.Text = LoadResString(791)
		Me.Text = LoadResString(1927)
	End Sub
	
	Private Sub frmImport_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
    End Sub
	
	Private Sub frmImport_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Captions are filled before any automatic import, so the form shows translated text while
        ' the import runs.
        Translate()

        Try

            ' The flag is reset only after the handler returns. If the handler throws, the reset
            ' is skipped and the exception is logged.
            If StartaAutomatiskt = True Then
                Call cmdStarta_Click(cmdStarta, New System.EventArgs())
                StartaAutomatiskt = False
            End If

        Catch ex As Exception
            _logger.Error("Crasch import KassadagBok", ex)
            Exit Sub
        End Try
	End Sub
	
	'******************************************************************
	'Funksjoner som henter data fra eksterne (eller interne) systemer
	'******************************************************************
	'19 Motgiro 6
    Private Function fStartNO() As Short


        ' rstDBField, rstDBID and the other spare locals are not read below. The method's work
        ' runs from the source query through the numbered insert loop.
        Dim rstDBField(22) As String
        Dim rstDBTmpField As ADODB.Field
        Dim rstDBTmp As ADODB.Recordset
        Dim rstSourceRec As ADODB.Recordset
        Dim rstDBID(22) As Integer
        Dim strFieldList As String
        Dim strSQLSource As String
        Dim strSQLDest As String
        Dim strSQLDelete As String
        Dim strTmp As String
        Dim strExportTable As String
        Dim strTmpSQL As String
        Dim strTmpSet As String
        Dim strInsertSQL As String
        Dim exitall As Boolean
        Dim iTransID As Integer
        Dim sTransRegID As Single
        Dim objTransaction As ADODB.Connection
        Dim SourceNumber As Integer
        Dim nextTransID As Integer
        Dim Business_ID As Long
        Dim strAmount As String


        ' From here on, any runtime error jumps to TheErrorHandler, which releases the connections
        ' and reports the error.
        On Error GoTo TheErrorHandler


        OngoingTransaction = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ProgressBar1.Visible = True

        ' This table name is used only in the message for error 40009.
        strExportTable = "EcoExportItem"
        'Plockar ut alla som hör till detta business-id
        strSQLSource = "select EcoExportItem.*,EcoExport.Company_ID as RID "
        strSQLSource = strSQLSource & "From EcoExportItem, EcoExport "
        strSQLSource = strSQLSource & "Where EcoExportItem.EcoExport_ID = EcoExport.EcoExportID "
        strSQLSource = strSQLSource & "and EcoExportItem.TransEvlevan_ID is null "
        strSQLSource = strSQLSource & "and (EcoExportItem.InternalAccount = 100 "
        strSQLSource = strSQLSource & "or EcoExportItem.InternalAccount = 101) "
        ' Only items not yet linked (TransEvlevan_ID is null) on InternalAccount 100 or 101 are
        ' selected. EcoExport.Company_ID is aliased as RID, which is later passed to
        ' GetBusiness_ID.
        strSQLSource = strSQLSource & "and EcoExport.Company_ID = " & gsBusinessLicenseID

        rstSourceRec = New ADODB.Recordset
        rstSourceRec.Open(strSQLSource, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        'copy records from the source table to the temporary table
        ProgressBar1.Minimum = 0
        ' The static cursor gives a real RecordCount. With no rows, Maximum keeps its earlier
        ' value and the bar stays at 0.
        If Not rstSourceRec.EOF Then
            ProgressBar1.Maximum = rstSourceRec.RecordCount
        End If
        ProgressBar1.Value = 0

        If Not rstSourceRec.EOF Then

            'hitta den näst högsta TransID och avgör var det skall fortsättas
            strTmpSQL = "SELECT max(TransID) as NextID FROM TransReg"

            rstDBTmp = New ADODB.Recordset
            rstDBTmp.Open(strTmpSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rstDBTmp.EOF Then
                ' max(TransID) is NULL on an empty TransReg, so numbering then starts at 1. A
                ' maximum of 0 also gives 1.
                If Not IsDBNull(rstDBTmp.Fields("NextID").Value) Then
                    If rstDBTmp.Fields("NextID").Value > 0 Then
                        nextTransID = rstDBTmp.Fields("NextID").Value + 1
                    Else
                        nextTransID = 1
                    End If
                Else
                    nextTransID = 1
                End If
            End If

            rstDBTmp.Close()
            rstDBTmp = Nothing

        End If

        ' The flag is raised before either connection opens, so a failure while opening still
        ' reaches the cleanup branch of the handler.
        OngoingTransaction = True
        objTransaction = New ADODB.Connection
        objTransaction.ConnectionString = ConnOpus.ConnectionString
        objTransaction.Open()
        objTransaction.BeginTrans()

        ConnTemp = New ADODB.Connection
        ConnTemp.ConnectionString = ConnOpus.ConnectionString
        ConnTemp.Open()
        ConnTemp.BeginTrans()


        ' Each row uses nextTransID as its TransReg TransID and then writes that same number to
        ' EcoExportItem.TransEvlevan_ID, so the item points at its register row. If max(TransID) is
        ' 57, the rows get 58, 59, 60 and so on. When the source is empty, nextTransID is never
        ' computed and the loop is skipped, but both transactions still open and commit with
        ' nothing in them.
        Do While rstSourceRec.EOF = False

            strInsertSQL = ""
            ' The VALUES list below must follow this column order exactly, because every value is
            ' concatenated by position.
            strInsertSQL = "INSERT INTO [TransReg](" & _
            "[TransID], [Status], [KvittoID], [KontoID], [Belopp], [Kod], [AvstamningsID], [ExportID], [ImportID], [BehandlarID], [Business_ID], [Text], [Datum], [OverforingsID], [KontoBenamning], [Kvittointervall]) " & _
            "VALUES ("


            Select Case rstSourceRec.Fields("InternalAccount").Value

                Case 100
                    'Melrolix
                    Business_ID = GetBusiness_ID(CInt(rstSourceRec.Fields("RID").Value))
                    strAmount = gamount(CStr(rstSourceRec.Fields("Amount").Value))
                    ' For cash rows, KontoID is the item's ExternalAccount when IsBellaren is true
                    ' and 1900 otherwise. Kod is 3001.
                    If IsBellaren() Then
                        ' Values in column order: Status 'O', KvittoID 0, KontoID, Belopp, Kod,
                        ' AvstamningsID 0, ExportID 0, ImportID = EcoExportItemID, BehandlarID 0,
                        ' Business_ID, Text, Datum as an eight-digit yyyymmdd string,
                        ' OverforingsID = EcoExport_ID, KontoBenamning, and Kvittointervall null.
                        strInsertSQL = strInsertSQL & CStr(nextTransID) & ",'O'," & 0 & "," & rstSourceRec.Fields("ExternalAccount").Value & "," & strAmount & "," & 3001 & "," & 0 & "," & 0 & "," & rstSourceRec.Fields("EcoExportItemID").Value & "," & 0 & "," & Business_ID _
                                            & ",'" & LoadResString(Import_Transfer_Cash) & "'," & "'" & VB6.Format(rstSourceRec.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & rstSourceRec.Fields("EcoExport_ID").Value & ",'" & LoadResString(Import_Checkout) & "'," & "null)"
                    Else
                        strInsertSQL = strInsertSQL & CStr(nextTransID) & ",'O'," & 0 & "," & 1900 & "," & strAmount & "," & 3001 & "," & 0 & "," & 0 & "," & rstSourceRec.Fields("EcoExportItemID").Value & "," & 0 & "," & Business_ID _
                                            & ",'" & LoadResString(Import_Transfer_Cash) & "'," & "'" & VB6.Format(rstSourceRec.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & rstSourceRec.Fields("EcoExport_ID").Value & ",'" & LoadResString(Import_Checkout) & "'," & "null)"
                    End If
                    ConnTemp.Execute(strInsertSQL)

                Case 101
                    'Melrolix
                    Business_ID = GetBusiness_ID(CInt(rstSourceRec.Fields("RID").Value))
                    strAmount = gamount(CStr(rstSourceRec.Fields("Amount").Value))
                    ' Card rows use Kod 3002. With economy type 4, KontoID is fixed at 101 and
                    ' both texts are literals. Otherwise KontoID comes from ExternalAccount and
                    ' the texts from resources.
                    If gGetEconomyType() = 4 Then
                        strInsertSQL = strInsertSQL & CStr(nextTransID) & ",'O'," & 0 & "," & 101 & "," & strAmount & "," & 3002 & "," & 0 & "," & 0 & "," & rstSourceRec.Fields("EcoExportItemID").Value & "," & 0 & "," & Business_ID _
                                            & "," & "'Overføring, Kort'" & "," & "'" & VB6.Format(rstSourceRec.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & rstSourceRec.Fields("EcoExport_ID").Value & "," & "'Kort'" & "," & "null)"
                    Else
                        strInsertSQL = strInsertSQL & CStr(nextTransID) & ",'O'," & 0 & "," & rstSourceRec.Fields("ExternalAccount").Value & "," & strAmount & "," & 3002 & "," & 0 & "," & 0 & "," & rstSourceRec.Fields("EcoExportItemID").Value & "," & 0 & "," & Business_ID _
                                            & ",'" & LoadResString(Import_Transfer_Card) & "'," & "'" & VB6.Format(rstSourceRec.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & rstSourceRec.Fields("EcoExport_ID").Value & ",'" & LoadResString(Import_Card) & "'," & "null)"
                    End If
                    ConnTemp.Execute(strInsertSQL)

            End Select

            ' Setting TransEvlevan_ID takes the item out of the "TransEvlevan_ID is null" filter, so a
            ' later run skips it. This update runs for every row, whichever Case matched, and goes
            ' through ConnTemp, the same transaction as the insert.
            strInsertSQL = "UPDATE EcoExportItem SET TransEvlevan_ID = " & nextTransID & " where EcoExportItemID = " & rstSourceRec.Fields("EcoExportItemID").Value
            ConnTemp.Execute(strInsertSQL)


            ' Example: the first row gets TransID 58, and after this step the second row gets 59.
            nextTransID = nextTransID + 1

            ' One step per processed row, matching the Maximum set from RecordCount.
            ProgressBar1.Value = ProgressBar1.Value + 1
            rstSourceRec.MoveNext()

        Loop
        rstSourceRec.Close()
        ProgressBar1.Visible = False

        ' The insert and update statements have all run. The steps below commit the work and
        ' release both connections.
        exitall = True
        ' ConnTemp, which holds both the TransReg inserts and the EcoExportItem updates, commits
        ' before objTransaction.
        ConnTemp.CommitTrans()
        objTransaction.CommitTrans()
        ConnTemp.Close()
        objTransaction.Close()
        ConnTemp = Nothing
        objTransaction = Nothing
        OngoingTransaction = False

        rstSourceRec = Nothing
        Exit Function


' Reached from any failed statement after On Error. Work done on ConnTemp so far is left
' uncommitted.
TheErrorHandler:
        ' Both connections are handed to EndConnection only if the transaction stage was reached.
        ' Earlier failures skip this step.
        If OngoingTransaction = True Then
            EndConnection(ConnTemp)
            EndConnection(objTransaction)
            ConnTemp = Nothing
            OngoingTransaction = False
        End If
        ' The source recordset is closed only if it still exists and is open, so an error before
        ' or after the loop is handled either way.
        If Not rstSourceRec Is Nothing Then
            If rstSourceRec.State <> ADODB.ObjectStateEnum.adStateClosed Then rstSourceRec.Close()
            rstSourceRec = Nothing
        End If

        ProgressBar1.Visible = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' For error 40009, the message shows the table name and the last SQL built. That SQL may
        ' be the UPDATE rather than the INSERT if the update failed. Other errors show their
        ' number and description.
        Select Case Err.Number

            Case 40009 'field not found
                gsMsg = LoadResString(758) & strExportTable & vbNewLine & strInsertSQL
                Call MsgBox(gsMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, LoadResString(759))

            Case Else
                Call MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, (LoadResString(759)))
        End Select
        Exit Function

    End Function
		
End Class
End Namespace
