' Keeps the Company, Worker and Pasient tables in step over AdoCon. Two functions give the next
' free id as one more than the table's maximum. Sjekk_Pasient_Worker links the tables both ways:
' Worker.IDArkiv points to Pasient.ID and Pasient.Code2 holds Worker.ID. It first gives every
' worker without a matching patient a new patient, then gives every patient with Code2 set and no
' Code1 a worker if none points to it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS
Partial Module modOrg
    Public pubO As String

Function FindNewCompID() As Integer
    '-- Finner det neste company.id.
    Dim rs As ADODB.Recordset

    rs = New ADODB.Recordset()

    rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
    rs.Open("select  max(company.ID) as ID from Company", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    ' MAX returns a single row that is null on an empty table, so an empty table gives 1 and a
    ' maximum of 41 gives 42.
    If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("ID").Value) Then
        FindNewCompID = rs.Fields("ID").Value + 1
    Else
        FindNewCompID = 1
    End If
    rs.Close()
    rs = Nothing
End Function

''' <summary>
''' Same max-plus-one rule, applied to Worker.ID.
''' </summary>
Public Function HentNesteWorkID() As Integer
    'kopi av funksjon i opus, skrevet slik at en unngr s vidt mulig 
    'kompilering av opus.main ved ndring av funksjonen.
    Dim rs As ADODB.Recordset

    rs = New ADODB.Recordset()

    rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
    rs.Open("select  max(Worker.ID) as ID from Worker", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("ID").Value) Then
        HentNesteWorkID = rs.Fields("ID").Value + 1
    Else
        HentNesteWorkID = 1
    End If
    rs.Close()
    rs = Nothing
End Function

Public Sub Sjekk_Pasient_Worker()
    On Error GoTo ErrorHandler

    Dim rs, rs2 As ADODB.Recordset

    rs = New ADODB.Recordset()
    rs2 = New ADODB.Recordset()

    ' The wait cursor is reset on both the normal and the error path.
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    If rs.State <> 0 Then rs.Close()
    ' A forward-only cursor with optimistic locking (0, 3) lets the loop write IDArkiv back
    ' through rs.Update while walking the workers.
    rs.Open("Select * From Worker Order By IDArkiv", AdoCon, 0, 3)
    If Not rs.EOF Then
        Do While Not rs.EOF
            If rs2.State <> 0 Then rs2.Close()
            ' A null IDArkiv makes CLng fail, which jumps to ErrorHandler and ends the whole run.
            rs2.Open("Select * From Pasient Where ID=" & CLng(rs.Fields("IDArkiv").Value), AdoCon, 0, 3)
            '-- Hvis pasient ikke finnes, lag den
            If rs2.EOF Then
                rs2.AddNew()
                If Not IsDBNull(rs.Fields("Title").Value) Then rs2.Fields("Title").Value = rs.Fields("Title").Value
                If Not IsDBNull(rs.Fields("Navn").Value) Then rs2.Fields("Navn").Value = rs.Fields("Navn").Value
                If Not IsDBNull(rs.Fields("Fornavn").Value) Then rs2.Fields("Fornavn").Value = rs.Fields("Fornavn").Value
                ' Storing the worker ID in Code2 is what lets the new patient be found again just
                ' below.
                rs2.Fields("Code2").Value = rs.Fields("ID").Value
                rs2.Update()
                If rs2.State <> 0 Then rs2.Close()
                ' Reopening by Code2 reads the ID the database gave the new patient. For example,
                ' worker 7 gets a patient with Code2 = 7 and, say, ID 120, and the worker's
                ' IDArkiv becomes 120.
                rs2.Open("Select * From Pasient Where Code2=" & CLng(rs.Fields("ID").Value), AdoCon, 0, 3)
                If Not rs2.EOF Then
                    rs.Fields("IDArkiv").Value = rs2.Fields("ID").Value
                    rs.Update()
                End If
            End If
            rs.MoveNext()
            ' DoEvents keeps the form responsive during long passes.
            Application.DoEvents()
        Loop
    End If
    If rs2.State <> 0 Then rs2.Close()
    ' Patients created in the first pass also match here, but their worker already has IDArkiv set
    ' to them, so they are skipped.
    rs2.Open("Select * From Pasient Where Code2 > 0 and Code1 Is Null Order By ID", AdoCon, 0, 3)
    If Not rs2.EOF Then
        Do While Not rs2.EOF
            If rs.State <> 0 Then rs.Close()
            rs.Open("Select * From Worker Where IDArkiv=" & CLng(rs2.Fields("ID").Value), AdoCon, 0, 3)
            '-- Hvis worker ikke finnes, lag den
            If rs.EOF Then
                rs.AddNew()
                If Not IsDBNull(rs2.Fields("Title").Value) Then rs.Fields("Title").Value = rs2.Fields("Title").Value
                If Not IsDBNull(rs2.Fields("Navn").Value) Then rs.Fields("Navn").Value = rs2.Fields("Navn").Value
                If Not IsDBNull(rs2.Fields("Fornavn").Value) Then rs.Fields("Fornavn").Value = rs2.Fields("Fornavn").Value
                rs.Fields("Aktiv").Value = True
                rs.Fields("WorkWeeks").Value = 1
                rs.Fields("Stoler").Value = "100000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"

                ' The new worker takes the patient's Code2 as its ID and the patient's ID as
                ' IDArkiv, closing the link both ways.
                rs.Fields("ID").Value = rs2.Fields("Code2").Value
                rs.Fields("IDArkiv").Value = rs2.Fields("ID").Value
                rs.Update()
            End If
            rs2.MoveNext()
            Application.DoEvents()
        Loop
    End If
    rs.Close()
    rs = Nothing
    rs2.Close()
    rs2 = Nothing
    System.Windows.Forms.Cursor.Current = Cursors.Default
    UI.General.UserMessage.ShowInformation("Ferdig!")

    Exit Sub
' Open recordsets are closed on this path.
ErrorHandler:
    System.Windows.Forms.Cursor.Current = Cursors.Default
    VisErr("modOrg, Sjekk_Pasient_Worker")
    If Not rs Is Nothing AndAlso rs.State <> 0 Then
        ' A pending AddNew or edit is cancelled first, because ADO raises an error when a
        ' recordset is closed in edit mode.
        If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
        rs.Close()
    End If
    rs = Nothing
    If Not rs2 Is Nothing AndAlso rs2.State <> 0 Then
        If rs2.EditMode <> ADODB.EditModeEnum.adEditNone Then rs2.CancelUpdate()
        rs2.Close()
    End If
    rs2 = Nothing
End Sub
End Module
