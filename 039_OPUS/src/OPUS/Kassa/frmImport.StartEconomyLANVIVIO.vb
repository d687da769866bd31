' Copies EcoExportItem rows that have not yet been transferred into TransReg as transfer rows with
' status 'Ö', limited to exports whose Company_ID equals gsBusinessLicenseID.
' fStartEconomyLANVIVIO2 handles internal accounts 100 and 101 with fixed account texts, and
' fStartEconomyLANVIVIO handles BG and PG rows, taking the account name from each row. Both
' functions follow the same path. They read the pending rows through ConnOpus, take the next
' TransID as max(TransID)+1, and write one insert plus one marker update per row through the
' form-level ConnTemp transaction. They then commit. On failure the error handler uses
' EndConnection to roll back and close, and the form-level OngoingTransaction flag tells it
' whether ConnTemp has a transaction to undo.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Main

Namespace OPUS.Kassa
Partial Friend Class frmImport
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns True, stored in a Short as -1, after the commit. On the error path the result is
    ''' never assigned, so the caller gets 0 after the message box.
    ''' </summary>
    Private Function fStartEconomyLANVIVIO2() As Short

        ' Variabler för rekordsetet som hämtar data från EcoExportItem
        Dim EcoExportItem As ADODB.Recordset
        ' Holds only the table name, which is used in the message for error 40009.
        Dim EcoExportItemSQL As String

        Dim SQL1 As String

        Dim rsSQL As ADODB.Recordset
        Dim tmpSQL As String
        Dim tmpNextID As Integer

        Dim tmpBelopp As String

        Dim tmpRID As Long ' Inrapporteringsid.

        Dim bOK As Boolean

        ' Any failure, including a failed INSERT or UPDATE inside the loop, jumps to Errorhandler,
        ' where both transactions are undone.
        On Error GoTo Errorhandler

        ' Cleared first so that an error raised before the transactions begin does not try to roll
        ' back ConnTemp.
        OngoingTransaction = False

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ProgressBar1.Visible = True
        '///////////////////////////////////////////////////////////////
        ' Nedan initieras tabellen TransReg med data från tabellen
        ' EcoExportItem.
        '///////////////////////////////////////////////////////////////

        EcoExportItemSQL = "EcoExportItem"

        ' RID is the export's Company_ID, later turned into a Business_ID. A null TransEvlevan_ID
        ' marks a row that has not been imported yet.
        SQL1 = "select EcoExportItem.*,EcoExport.Company_ID as RID "
        SQL1 = SQL1 & "From EcoExportItem, EcoExport "
        SQL1 = SQL1 & "Where EcoExportItem.EcoExport_ID = EcoExport.EcoExportID "
        SQL1 = SQL1 & "and EcoExportItem.TransEvlevan_ID is null "
        SQL1 = SQL1 & "and (EcoExportItem.InternalAccount = 100 "
        SQL1 = SQL1 & "or EcoExportItem.InternalAccount = 101) "
        SQL1 = SQL1 & "and EcoExport.Company_ID = " & gsBusinessLicenseID

        EcoExportItem = New ADODB.Recordset
        ' A static cursor gives a real RecordCount, which is used as the progress bar maximum.
        EcoExportItem.Open(SQL1, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ProgressBar1.Minimum = 0

        ' Maximum is only set when rows exist. An empty set leaves whatever maximum was there
        ' before.
        If Not EcoExportItem.EOF Then
            ProgressBar1.Maximum = EcoExportItem.RecordCount
        End If
        ProgressBar1.Value = 0

        ' The numbering starts at max(TransID)+1. For example, a max of 57 gives 58, 59 and so on
        ' for successive rows. A null or non-positive max starts at 1.
        If Not EcoExportItem.EOF Then
            tmpSQL = "SELECT max(TransID) as NextID FROM TransReg"

            rsSQL = New ADODB.Recordset
            rsSQL.Open(tmpSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rsSQL.EOF Then
                If Not IsDBNull(rsSQL.Fields("NextID").Value) Then
                    If rsSQL.Fields("NextID").Value > 0 Then
                        tmpNextID = rsSQL.Fields("NextID").Value + 1
                    Else
                        tmpNextID = 1
                    End If
                Else
                    tmpNextID = 1
                End If
            End If
            rsSQL.Close()
            rsSQL = Nothing
        End If


        ' Opened with the same connection string as ConnOpus. Its transaction is committed after
        ' ConnTemp's and rolled back in the error handler.
        Dim tmpConnection As New ADODB.Connection
        tmpConnection.ConnectionString = ConnOpus.ConnectionString
        tmpConnection.Open()

        tmpConnection.BeginTrans()

        ' ConnTemp is a form-level field. Every insert and marker update below runs in its
        ' transaction, so they are kept or undone together.
        ConnTemp = New ADODB.Connection
        ConnTemp.ConnectionString = ConnOpus.ConnectionString
        ConnTemp.Open()

        ConnTemp.BeginTrans()

        ' This flag is set once both transactions have begun, so the error handler knows there is
        ' something to roll back.
        OngoingTransaction = True

        Do While (Not EcoExportItem.EOF)
            tmpSQL = ""

            ' The VALUES built below must follow this 16-column order. ImportID receives
            ' EcoExportItemID, OverforingsID receives EcoExport_ID, and Kvittointervall is always
            ' null.
            tmpSQL = "INSERT INTO [TransReg]([TransID], [Status], [KvittoID], [KontoID], [Belopp], [Kod], " & _
                        "[AvstamningsID], [ExportID], [ImportID], [BehandlarID], [Business_ID], [Text], " & _
                        "[Datum], [OverforingsID], [KontoBenamning], [Kvittointervall]) VALUES ("

            ' Ta reda på vilken typ av post det gäller.

            Select Case EcoExportItem.Fields("InternalAccount").Value
                ' Cash rows get KontoID 100 and Kod 3001, with the texts 'Överföring, Kontant' and
                ' 'Kontant'. KvittoID, AvstamningsID, ExportID and BehandlarID are all 0.
                Case 100
                    tmpRID = GetBusiness_ID(EcoExportItem.Fields("RID").Value)
                    ' A decimal comma becomes a point, so "125,50" is written as the SQL literal
                    ' 125.50. Without this, the comma would split the amount into two values and
                    ' shift every following column.
                    tmpBelopp = Replace(EcoExportItem.Fields("Amount").Value, ",", ".")

                    tmpSQL = tmpSQL & CStr(tmpNextID) & ",'Ö'," & CStr(0) & "," & CStr(100) & "," & tmpBelopp & "," & CStr(3001) & "," & CStr(0) & "," & CStr(0) & "," & _
                        EcoExportItem.Fields("EcoExportItemID").Value & "," & 0 & "," & tmpRID & "," & _
                        "'Överföring, Kontant'" & "," & "'" & VB6.Format(EcoExportItem.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & EcoExportItem.Fields("EcoExport_ID").Value & "," & "'Kontant'" & "," & "null)"

                    ConnTemp.Execute(tmpSQL)
                ' Card rows use the same layout but with KontoID 101, Kod 3002 and the texts
                ' 'Överföring, Kort' and 'Kort'.
                Case 101
                    tmpRID = GetBusiness_ID(EcoExportItem.Fields("RID").Value)
                    tmpBelopp = Replace(EcoExportItem.Fields("Amount").Value, ",", ".")

                    tmpSQL = tmpSQL & CStr(tmpNextID) & ",'Ö'," & CStr(0) & "," & CStr(101) & "," & tmpBelopp & "," & CStr(3002) & "," & CStr(0) & "," & CStr(0) & "," & _
                        EcoExportItem.Fields("EcoExportItemID").Value & "," & 0 & "," & tmpRID & "," & _
                        "'Överföring, Kort'" & "," & "'" & VB6.Format(EcoExportItem.Fields("RegDate").Value, "yyyymmdd") & "'" & "," & EcoExportItem.Fields("EcoExport_ID").Value & "," & "'Kort'" & "," & "null)"

                    ConnTemp.Execute(tmpSQL)
            End Select

            ' The marker update goes through ConnTemp, together with the TransReg insert, so both
            ' commit or roll back as one, which keeps a marked row from losing its transaction.
            tmpSQL = "UPDATE EcoExportItem SET TransEvlevan_ID = " & CStr(tmpNextID) & " where EcoExportItemID = " & EcoExportItem.Fields("EcoExportItemID").Value
            ' Setting TransEvlevan_ID to the TransID just written takes the row out of the
            ' "TransEvlevan_ID is null" filter, so a later run does not import it again.
            ConnTemp.Execute(tmpSQL)

            ' Each row uses up exactly one TransID, the same number written to its marker.
            tmpNextID = tmpNextID + 1
            EcoExportItem.MoveNext()
        Loop

        EcoExportItem.Close()

        bOK = True

        ' ConnTemp holds both the TransReg rows and the markers that point to them, so they are
        ' saved together.
        ConnTemp.CommitTrans()

        ' This is committed only after ConnTemp's work is saved.
        tmpConnection.CommitTrans()

        ConnTemp.Close()
        tmpConnection.Close()

        ConnTemp = Nothing
        tmpConnection = Nothing

        ' Cleared after both commits, so nothing is left for a handler to roll back.
        OngoingTransaction = False

        EcoExportItem = Nothing

        fStartEconomyLANVIVIO2 = True

        Exit Function
Errorhandler:
        ' The flag is only true between the two BeginTrans calls and the commits, so ConnTemp is
        ' rolled back only when its transaction is open.
        If OngoingTransaction = True Then
            ' Ångra transaktionen.
            EndConnection(ConnTemp)
            ConnTemp = Nothing
            OngoingTransaction = False
        End If
        ' Runs even without a transaction. EndConnection ignores a connection that is Nothing,
        ' which is the case when the error happens before the New on that declaration runs, and it
        ' also ignores one that is already closed.
        EndConnection(tmpConnection)
        ' The State check stops a second failure when the error comes after the recordset has
        ' already been closed.
        If Not EcoExportItem Is Nothing AndAlso EcoExportItem.State = ADODB.ObjectStateEnum.adStateOpen Then EcoExportItem.Close()

        ' Normal hantering.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Err still holds the original error here because EndConnection puts it back. Error 40009
        ' shows the table name and the last SQL text, and any other error shows its number and
        ' description.
        Select Case Err.Number
            Case 40009
                gsMsg = LoadResString(758) & EcoExportItemSQL & Chr(13) & Chr(10) & tmpSQL
                MsgBox(gsMsg, CType(11, MsgBoxStyle), LoadResString(759))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(759))
        End Select

        Exit Function
    End Function

    ''' <summary>
    ''' This rolls back and closes a connection that is still open, and keeps the current Err values.
    ''' </summary>
    Private Sub EndConnection(ByVal conn As ADODB.Connection)
        ' Entering the Catch blocks below can overwrite Err. Saving and restoring it lets the
        ' caller's handler report the first error instead.
        Dim tmpNumber As Integer = Err.Number
        Dim tmpDescription As String = Err.Description
        ' A failure in RollbackTrans, for example when there is no open transaction, is swallowed
        ' so that Close still runs.
        If Not conn Is Nothing AndAlso conn.State <> ADODB.ObjectStateEnum.adStateClosed Then
            Try
                conn.RollbackTrans()
            Catch
            End Try
            Try
                conn.Close()
            Catch
            End Try
        End If
        Err.Number = tmpNumber
        Err.Description = tmpDescription
    End Sub

    ''' <summary>
    ''' Reads max(TransID) through ConnOpus, outside any import transaction. It returns that value
    ''' plus one, or 1 when the table is empty, the max is null or the max is 0 or less.
    ''' </summary>
    Private Function GetTransID() As Integer
        Dim rsSQL As ADODB.Recordset

        Dim tmpResult As Integer

        tmpResult = 1

        rsSQL = New ADODB.Recordset
        rsSQL.Open("SELECT max(TransID) as NextID FROM TransReg", ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rsSQL.EOF Then
            If Not IsDBNull(rsSQL.Fields("NextID").Value) Then
                If rsSQL.Fields("NextID").Value > 0 Then
                    tmpResult = rsSQL.Fields("NextID").Value + 1
                End If
            End If
        End If

        rsSQL.Close()
        rsSQL = Nothing

        Return tmpResult
    End Function

    ''' <summary>
    ''' This works the same way as fStartEconomyLANVIVIO2, but for BG and PG rows. The account number and
    ''' name come from each row instead of being fixed.
    ''' </summary>
    Private Function fStartEconomyLANVIVIO() As Short

        Dim EcoExportItem As ADODB.Recordset
        Dim EcoExportItemSQL1 As String

        Dim tmpSQL As String
        Dim tmpTransID As Integer

        ' Returns -1 (True) on success and 0 after an error, the same as fStartEconomyLANVIVIO2.
        On Error GoTo Errorhandler

        OngoingTransaction = False

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ProgressBar1.Visible = True

        ' Huvudrekordset.
        EcoExportItemSQL1 = "select EcoExportItem.*,EcoExport.Company_ID as RID "
        EcoExportItemSQL1 = EcoExportItemSQL1 & "From EcoExportItem, EcoExport "
        EcoExportItemSQL1 = EcoExportItemSQL1 & "Where EcoExportItem.EcoExport_ID = EcoExport.EcoExportID "
        EcoExportItemSQL1 = EcoExportItemSQL1 & "and EcoExportItem.TransEvlevan_ID is null "
        EcoExportItemSQL1 = EcoExportItemSQL1 & "and EcoExport.Company_ID = " & gsBusinessLicenseID
        ' Only rows whose InternalAccount equals the BG or PG enum value are read.
        EcoExportItemSQL1 = EcoExportItemSQL1 & " and (EcoExportItem.InternalAccount = " & EconomiAccountInternNo.BG
        EcoExportItemSQL1 = EcoExportItemSQL1 & " or EcoExportItem.InternalAccount =  " & EconomiAccountInternNo.PG & ")"

        EcoExportItem = New ADODB.Recordset
        EcoExportItem.Open(EcoExportItemSQL1, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' Max.
        ProgressBar1.Minimum = 0

        If Not EcoExportItem.EOF Then
            ProgressBar1.Maximum = EcoExportItem.RecordCount
        End If
        ProgressBar1.Value = 0

        ' Unlike the other import, the TransID is fetched even when no rows were found. The value
        ' then simply goes unused.
        tmpTransID = GetTransID()

        Dim tmpConnection As New ADODB.Connection
        tmpConnection.ConnectionString = ConnOpus.ConnectionString
        tmpConnection.Open()

        tmpConnection.BeginTrans()

        ConnTemp = New ADODB.Connection
        ConnTemp.ConnectionString = ConnOpus.ConnectionString
        ConnTemp.Open()

        ConnTemp.BeginTrans()

        OngoingTransaction = True

        Dim tmpRID As Long ' Inrapporteringsid.
        Dim tmpBelopp As String
        Do While (Not EcoExportItem.EOF)

            ' Both the Business_ID lookup and the amount conversion are done per row, before the
            ' SQL for that row is assembled.
            tmpRID = GetBusiness_ID(EcoExportItem.Fields("RID").Value)

            tmpBelopp = Replace(EcoExportItem.Fields("Amount").Value, ",", ".")

            tmpSQL = ""

            tmpSQL = "INSERT INTO [TransReg]([TransID], [Status], [KvittoID], [KontoID], [Belopp], [Kod], " & _
                        "[AvstamningsID], [ExportID], [ImportID], [BehandlarID], [Business_ID], [Text], " & _
                        "[Datum], [OverforingsID], [KontoBenamning], [Kvittointervall]) VALUES ("

            ' The values are appended in column order. KontoID takes the row's own InternalAccount
            ' rather than a fixed number.
            tmpSQL = tmpSQL & CStr(tmpTransID) & ",'Ö'," & CStr(0) & ","

            tmpSQL = tmpSQL & EcoExportItem.Fields("InternalAccount").Value & ","

            tmpSQL = tmpSQL & tmpBelopp & ","

            ' Kod follows the internal account: BG gives 3001 and PG gives 3002, with 3003, 3005
            ' and 3004 for the other named accounts and 3000 as the default.
            Select Case EcoExportItem.Fields("InternalAccount").Value
                Case EconomiAccountInternNo.BG
                    tmpSQL = tmpSQL & CStr(3001) & ","
                Case EconomiAccountInternNo.PG
                    tmpSQL = tmpSQL & CStr(3002) & ","
                Case EconomiAccountInternNo.Valutakonto
                    tmpSQL = tmpSQL & CStr(3003) & ","
                Case EconomiAccountInternNo.PRINO
                    tmpSQL = tmpSQL & CStr(3005) & ","
                Case EconomiAccountInternNo.Bosparmedel
                    tmpSQL = tmpSQL & CStr(3004) & ","
                Case Else
                    tmpSQL = tmpSQL & CStr(3000) & ","
            End Select

            tmpSQL = tmpSQL & CStr(0) & "," & CStr(0) & "," & EcoExportItem.Fields("EcoExportItemID").Value & "," & 0 & "," & tmpRID & ","
            ' Doubling single quotes keeps a name such as Kund's konto from ending the string
            ' literal. Text becomes "Överföring, " followed by the name, and KontoBenamning below
            ' receives the name alone.
            tmpSQL = tmpSQL & "'Överföring, " & Replace(CStr(EcoExportItem.Fields("AccountName").Value), "'", "''") & "', "
            tmpSQL = tmpSQL & "'" & VB6.Format(EcoExportItem.Fields("RegDate").Value, "yyyymmdd") & "'," & EcoExportItem.Fields("EcoExport_ID").Value & ","
            tmpSQL = tmpSQL & "'" & Replace(CStr(EcoExportItem.Fields("AccountName").Value), "'", "''") & "',"
            tmpSQL = tmpSQL & "null)"

            ConnTemp.Execute(tmpSQL)

            ' The marker goes through ConnTemp in the same transaction as the insert, so a
            ' rollback clears both and the row is picked up again on the next run.
            tmpSQL = "UPDATE EcoExportItem SET TransEvlevan_ID = " & CStr(tmpTransID) & " where EcoExportItemID = " & EcoExportItem.Fields("EcoExportItemID").Value
            ConnTemp.Execute(tmpSQL)

            tmpTransID = tmpTransID + 1
            EcoExportItem.MoveNext()
        Loop

        EcoExportItem.Close()

        ' The inserts and markers become permanent together here, and tmpConnection is committed
        ' after them.
        ConnTemp.CommitTrans()

        tmpConnection.CommitTrans()

        ConnTemp.Close()
        tmpConnection.Close()

        ConnTemp = Nothing
        tmpConnection = Nothing

        OngoingTransaction = False

        EcoExportItem = Nothing

        fStartEconomyLANVIVIO = True

        Exit Function

Errorhandler:
        ' This follows the same rollback order as fStartEconomyLANVIVIO2: ConnTemp only while a
        ' transaction is open, then tmpConnection, then the recordset if it is still open.
        If OngoingTransaction = True Then
            ' Ångra transaktionen.
            EndConnection(ConnTemp)
            ConnTemp = Nothing
            OngoingTransaction = False
        End If
        EndConnection(tmpConnection)
        If Not EcoExportItem Is Nothing AndAlso EcoExportItem.State = ADODB.ObjectStateEnum.adStateOpen Then EcoExportItem.Close()
        ' Normal hantering.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The table name is written out here because this function keeps no variable holding it.
        Select Case Err.Number
            Case 40009
                gsMsg = LoadResString(758) & "EcoExportItem" & Chr(13) & Chr(10) & tmpSQL
                MsgBox(gsMsg, CType(11, MsgBoxStyle), LoadResString(759))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), LoadResString(759))
        End Select

        Exit Function
    End Function

End Class
End Namespace
