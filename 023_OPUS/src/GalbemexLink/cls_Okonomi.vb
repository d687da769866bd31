' Credits a single receipt (a TKassen row) together with all Journal rows that point to it, inside
' one transaction on the connection passed to the constructor. KreditEnkeltregning first copies
' the TKassen row into a new crediting row. It then creates one negated Journal copy for each
' original line, marks the original as credited and records the pair in JrRestored. sqlGet reads a
' single value within that same transaction. CloseRecordset releases every recordset whether the
' work was committed or rolled back.
Imports System.Windows.Forms

Namespace GalbemexLink
Public Class cls_Okonomi
    Dim pubCID As Long
    Dim pubWID As Long
    Dim pubPID As Long
#Region " Local Variables "
    Private Con As ADODB.Connection
#End Region
    ''' <summary>
    ''' Values written to PeriodontalEx.Status; opStatusRollback (2) is what KreditEnkeltregning
    ''' sets when the user chooses not to keep a linked form.
    ''' </summary>
    Public Enum EnumStatusTypePerio
        opStatusNormal = 0
        opStatusCancel = 1
        opStatusRollback = 2
    End Enum
    ''' <summary>
    ''' Keeps the caller's open connection; both KreditEnkeltregning and sqlGet (when given no other
    ''' connection) run their SQL on it.
    ''' </summary>
    Public Sub New(ByVal _adoCon As ADODB.Connection, ByVal _pubCID As Long, ByVal _pubWID As Long, ByVal _pubPID As Long)
        Con = _adoCon
        pubCID = _pubCID
        pubWID = _pubWID
        pubPID = _pubPID
    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds and the transaction commits; any exception rolls
    ''' everything back and yields False without rethrowing.
    ''' </summary>
    Public Function KreditEnkeltregning(ByVal FaktID As Long, ByVal TVRID As Long, ByVal TVRPID As Long) As Boolean
        Dim Rsorg As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim RsKassen As ADODB.Recordset
        Dim RsKassenTo As ADODB.Recordset
        Dim i As Short
        Dim TKassenID As Long
        Dim TransCon As ADODB.Connection
        Dim strOrgText As String = ""

        ' TransCon and Con are the same object, so queries opened on Con below also run inside
        ' this transaction.
        TransCon = Me.Con
        Try
            TransCon.BeginTrans()
            'Rskassen går over tKassen for å kopeiere posten som skal kreditere til en ny med registrert endringsdato og tid
            RsKassen = New ADODB.Recordset
            RsKassen.Open("Select * From TKassen Where ID=" & TVRID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If RsKassen.EOF = False Then
                RsKassenTo = New ADODB.Recordset
                ' Serves only as the target for AddNew; the copied row is written when Update is
                ' called.
                RsKassenTo.Open("Select * From TKassen Where ID=0", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                RsKassenTo.AddNew()
                ' Copies every column except ID. A new RegningGUID is generated, and KredittGUID
                ' receives the source's RegningGuid so the credit row points back at the receipt
                ' it cancels.
                For i = 0 To RsKassen.Fields.Count - 1
                    If UCase(RsKassen.Fields(i).Name) <> UCase("ID") Then
                        If UCase(RsKassen.Fields(i).Name) = UCase("RegningGUID") Then
                            RsKassenTo.Fields("RegningGuid").Value = CreateGuid()
                        ElseIf UCase(RsKassen.Fields(i).Name) = UCase("KredittGUID") Then
                            RsKassenTo.Fields("KredittGuid").Value = RsKassen.Fields("RegningGuid").Value
                        Else
                            RsKassenTo.Fields(i).Value = RsKassen.Fields(i).Value
                        End If
                    End If
                Next i
                RsKassenTo.Update()
                ' ID is read after Update so the generated key is available; if no TKassen row
                ' matched, TKassenID stays 0 and the journal copies below get TVRID 0.
                TKassenID = RsKassenTo.Fields("ID").Value
            End If
            'denne del av koden går over tJournal for å lage de kredittposter som tilhører TKassen
            rs = New ADODB.Recordset
            rs.Open("Select * From Journal Where TVRID=" & TVRID, TransCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.EOF = False Then
                Rsorg = New ADODB.Recordset
                Rsorg.Open("Select * From Journal Where ID=0", TransCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                ' Each original journal line yields exactly one new credit line, and the original
                ' is edited in the same pass.
                While rs.EOF = False
                    Rsorg.AddNew()
                    For i = 0 To rs.Fields.Count - 1
                        If UCase(rs.Fields(i).Name) <> UCase("ID") Then
                            Select Case UCase(rs.Fields(i).Name)
                                Case UCase("Dato") : Rsorg.Fields("Dato").Value = Now
                                Case UCase("Tekst")
                                    If rs.Fields("Kode").Value = 32000 Or rs.Fields("Kode").Value = 32001 Then
                                        ' For example, with TKassenID 57 and text "Kontroll", the
                                        ' copy reads "Kreditering 57 av <short date>: Kontroll";
                                        ' codes other than 32000/32001 omit the number.
                                        Rsorg.Fields("Tekst").Value = "Kreditering " & TKassenID & " av " & Format(rs.Fields("Dato").Value, "Short Date") & ": " & rs.Fields("Tekst").Value
                                    Else
                                        Rsorg.Fields("Tekst").Value = "Kreditering av " & Format(rs.Fields("Dato").Value, "Short Date") & ": " & rs.Fields("Tekst").Value
                                    End If
                                    ' The unmodified text is saved before the original is
                                    ' overwritten, so JrRestored can store it later.
                                    strOrgText = rs.Fields("Tekst").Value
                                    rs.Fields("Tekst").Value = "Kreditert " & Today & ": " & rs.Fields("Tekst").Value
                                ' Amounts are negated on the copy, e.g. Hon 450 becomes -450; zero
                                ' values are not assigned at all.
                                Case UCase("Hon"), UCase("FKHon"), UCase("FKHon1"), UCase("FKHon2"), UCase("FKHonTime"), UCase("RefHon"), UCase("RefBel"), UCase("TechnicanAmount")
                                    If BNum(rs.Fields(i).Value) <> 0 Then
                                        Rsorg.Fields(i).Value = rs.Fields(i).Value * -1
                                    End If
                                Case UCase("FaktID")
                                    If rs.Fields("Kode").Value <> 32000 Or rs.Fields("Kode").Value <> 32001 Then
                                        Rsorg.Fields("FaktID").Value = System.DBNull.Value
                                    End If
                                Case UCase("BetID")
                                    If rs.Fields("Kode").Value <> 32000 Or rs.Fields("Kode").Value <> 32001 Then
                                        Rsorg.Fields("BetID").Value = System.DBNull.Value
                                    End If
                                Case UCase("Fakturert")
                                    If rs.Fields("Kode").Value <> 32000 Or rs.Fields("Kode").Value <> 32001 Then
                                        Rsorg.Fields("Fakturert").Value = 0
                                    End If
                                ' Journal copies are attached to the new TKassen row rather than
                                ' to the credited one.
                                Case UCase("TVRID") : Rsorg.Fields(i).Value = TKassenID 'TVR is a PK in TKassen now
                                Case UCase("Kode")
                                    ' Codes 32000 and 32001 are kept as they are. Every other code
                                    ' is replaced by 24100 on both the copy and the original, and
                                    ' the original's previous code is kept in OrgKode.
                                    Select Case rs.Fields(i).Value
                                        Case 32000, 32001
                                            Rsorg.Fields("Kode").Value = rs.Fields("Kode").Value
                                        Case 27000S
                                            If rs.Fields(i).Value = 27000S Then
                                                Dim PERID As Integer = IkkeNullInteger(rs.Fields("RefTBID").Value)
                                                If PERID > 0 Then
                                                    ' Shows a modal prompt while the transaction is
                                                    ' open; answering Yes leaves the linked periodontal
                                                    ' form untouched.
                                                    If MessageBox.Show("Journallinjen du er i ferd med å kreditere har ett tilhørende" & vbNewLine & _
                                                                       "perioregistreringsskjema. Ønsker du å beholde dette skjema?" & vbNewLine & _
                                                                       "Velges Ja beholdes skjema, velges Nei vil skjema ikke kunne" & vbNewLine & _
                                                                       "hentes opp igjen. Valget kan ikke angres!", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                                                        ' The new status is read back on the same
                                                        ' transaction connection. If it did not stick, the
                                                        ' exception rolls back the whole credit.
                                                        TransCon.Execute("UPDATE PeriodontalEx SET Status = " & EnumStatusTypePerio.opStatusRollback & " WHERE PeriodontalExID = " & PERID)
                                                        If BNum(sqlGet("SELECT Status FROM PeriodontalEx WHERE PeriodontalExID = " & PERID, False, TransCon)) <> EnumStatusTypePerio.opStatusRollback Then
                                                            Throw New Exception("Perioregistreringsskjema " & PERID & " ble ikke frigitt ved kreditering.")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            Rsorg.Fields("Kode").Value = 24100S
                                            rs.Fields("OrgKode").Value = rs.Fields("Kode").Value
                                            rs.Fields("Kode").Value = 24100S
                                        Case Else
                                            Rsorg.Fields("Kode").Value = 24100S
                                            rs.Fields("OrgKode").Value = rs.Fields("Kode").Value
                                            rs.Fields("Kode").Value = 24100S
                                    End Select
                                ' The copy starts with ecoexport_id 0 instead of inheriting the
                                ' original's value.
                                Case "ecoexport_id".ToUpper
                                    Rsorg.Fields(i).Value = 0
                                Case Else : Rsorg.Fields(i).Value = rs.Fields(i).Value
                            End Select
                        End If
                    Next i
                    ' For 32000/32001 lines, the invoice and payment links on the copy are
                    ' cleared. Fakturert becomes 0 when the line's PID equals TVRPID, and 1
                    ' otherwise.
                    If rs.Fields("Kode").Value = 32000 Or rs.Fields("Kode").Value = 32001 Then
                        If rs.Fields("PID").Value = TVRPID Then
                            Rsorg.Fields("FaktID").Value = System.DBNull.Value
                            Rsorg.Fields("BetID").Value = System.DBNull.Value
                            Rsorg.Fields("Fakturert").Value = 0
                        Else
                            Rsorg.Fields("FaktID").Value = System.DBNull.Value
                            Rsorg.Fields("BetID").Value = System.DBNull.Value
                            Rsorg.Fields("Fakturert").Value = 1
                        End If
                    End If
                    ' Rsorg must be updated before the JrRestored insert so that its generated ID
                    ' can be read.
                    Rsorg.Update()
                    ' Saves the changes made to the original line: the "Kreditert" text, plus Kode
                    ' and OrgKode where they were replaced.
                    rs.Update()
                    ' Links the original line to its credit copy and stores the original text,
                    ' with single quotes doubled for the SQL literal.
                    TransCon.Execute("INSERT INTO JrRestored (JrOrg_ID, JrRestored_ID, OrgText) VALUES (" & rs.Fields("ID").Value & ", " & Rsorg.Fields("ID").Value & ", '" & Replace(strOrgText, "'", "''") & "')")
                    rs.MoveNext()
                End While
            End If
            TransCon.CommitTrans()
            KreditEnkeltregning = True
        Catch ex As Exception
            ' Undoes the TKassen copy, the journal rows, the status change and the JrRestored
            ' inserts together.
            TransCon.RollbackTrans()
            KreditEnkeltregning = False
        Finally
            CloseRecordset(RsKassen)
            CloseRecordset(RsKassenTo)
            CloseRecordset(rs)
            CloseRecordset(Rsorg)
        End Try
    End Function

    ''' <summary>
    ''' Accepts Nothing or an already closed recordset. A pending AddNew or edit left by a failed
    ''' step is cancelled before closing.
    ''' </summary>
    Private Sub CloseRecordset(ByVal rsTmp As ADODB.Recordset)
        If rsTmp Is Nothing Then Exit Sub
        If (rsTmp.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
            If Not rsTmp.EOF AndAlso Not rsTmp.BOF AndAlso rsTmp.EditMode <> ADODB.EditModeEnum.adEditNone Then rsTmp.CancelUpdate()
            rsTmp.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or "" when there are no rows or an error occurs.
    ''' It runs on tmpADOCon when one is given, otherwise on the class connection, so callers can
    ''' read inside their own transaction.
    ''' </summary>
    Public Function sqlGet(ByVal strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object
        On Error GoTo ErrorHandler
        Dim rsTmp As ADODB.Recordset
        Dim objErr As ADODB.Error

        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            rsTmp = Con.Execute(strSQL)
        Else
            rsTmp = tmpADOCon.Execute(strSQL)
        End If
        If Not rsTmp.EOF And Not rsTmp.BOF Then
            sqlGet = rsTmp.Fields(0).Value
        Else
            sqlGet = ""
        End If
        rsTmp.Close()
        rsTmp = Nothing

        Exit Function

' When bErrorHandler is True, each ADO error on the connection that was used is shown to the user.
' Passing False, as KreditEnkeltregning does, makes failures silent.
ErrorHandler:
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For Each objErr In Con.Errors
                    UI.General.UserMessage.ShowError(objErr.Description & vbLf & objErr.Number & vbLf & objErr.SQLState)
                Next
            Else
                For Each objErr In tmpADOCon.Errors
                    UI.General.UserMessage.ShowError(objErr.Description & vbLf & objErr.Number & vbLf & objErr.SQLState)
                Next
            End If
        End If
        ' The error state is cleared so it does not leak to the caller, which then sees only the
        ' empty-string result.
        Err.Clear()
        Return ""
    End Function
End Class
End Namespace
