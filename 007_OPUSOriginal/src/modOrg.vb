Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS
Partial Module modOrg
    Public pubO As String

''' <summary>
''' Returns the highest Company.ID plus 1, or 1 when the table is empty. With IDs 1, 2 and 7 this
''' returns 8.
''' </summary>
Function FindNewCompID() As Integer
    '-- Finner det neste company.id.
    Dim rs As ADODB.Recordset

    rs = New ADODB.Recordset()

    rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
    rs.Open("select  max(company.ID) as ID from Company", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("ID").Value) Then
        FindNewCompID = rs.Fields("ID").Value + 1
    Else
        FindNewCompID = 1
    End If
    rs.Close()
    rs = Nothing
End Function

''' <summary>
''' Returns the highest Worker.ID plus 1, or 1 when the table is empty.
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
End Module
