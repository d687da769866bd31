' Keeps BPreDefText entries in a VB Collection keyed by the id as text, and mirrors changes
' through a DBPreDefText object made in the constructor. The connection methods just forward to
' that object, which all data calls use. GetData replaces the whole list. The save methods insert
' entries with id 0 and update the rest. Delete removes a row and then its list entry.
Imports System.Runtime.InteropServices

<ProgId("BPreDefTexts_NET.BPreDefTexts")> Public Class BPreDefTexts
    Implements System.Collections.IEnumerable

    Private mCol As Collection
    Private WithEvents objDB As DBPreDefText

    ''' <summary>
    ''' Called from New. It creates the list and the data object that the other methods rely on.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        On Error GoTo ErrorHandler

        mCol = New Collection
        objDB = New DBPreDefText
        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "Class_Initialize", Err)
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    Private Sub Class_Terminate_Renamed()
        On Error Resume Next
        mCol = Nothing
        objDB = Nothing
        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "Class_Terminate", Err)
    End Sub


    Public Sub IniConnection2(ByVal strCon As String)
        objDB.IniConnection2(strCon)
    End Sub
    Public Sub IniConnection(ByRef ADOConnection As ADODB.Connection, ByRef opEnumDBType As clsUOPreDefText.EnumDBType)
        objDB.IniConnection(ADOConnection, opEnumDBType)
    End Sub
    Public Sub InitiateConnection(ByVal opEnumDBType As clsUOPreDefText.EnumDBType, ByVal strProvider As String, ByVal strUserID As String, ByVal strPwd As String, ByVal strDataSource As String, Optional ByVal strInitCatalog As String = "")
        objDB.InitiateConnection(opEnumDBType, strProvider, strUserID, strPwd, strDataSource, strInitCatalog)
    End Sub
    Public Sub EraseConnection()
        objDB.EraseConnection()
    End Sub


    ''' <summary>
    ''' A non-zero id is used as the key, so a duplicate id makes Collection.Add fail; ClassError
    ''' reports it and the function returns Nothing. Entries with id 0 are unkeyed and reachable
    ''' only by position.
    ''' </summary>
    Public Function Add(ByRef objPreDef As BPreDefText) As BPreDefText
        Dim strKey As String

        On Error GoTo ErrorHandler

        strKey = CStr(objPreDef.PreDefTextID)
        If strKey <> "0" Then
            mCol.Add(objPreDef, strKey)
        Else
            mCol.Add(objPreDef)
        End If

        Add = objPreDef
        Exit Function
ErrorHandler:
        ClassError("BPreDefText", "Add", Err)
    End Function

    ''' <summary>
    ''' A number is taken as a 1-based position and a string as a key, so look up by id with
    ''' Item("17"), not Item(17).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BPreDefText
        Get
            Item = CType(mCol.Item(vntIndexKey), BPreDefText)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function

    Public Sub Remove(ByRef vntIndexKey As Object)
        On Error GoTo ErrorHandler

        mCol.Remove(vntIndexKey)
        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "Remove", Err)
    End Sub

    ''' <summary>
    ''' The database row is deleted first. If no entry has that key, the removal error reaches
    ''' ClassError after the row is already gone.
    ''' </summary>
    Public Sub Delete(ByVal lngPreDefID As Integer)

        On Error GoTo ErrorHandler

        objDB.Delete(lngPreDefID)
        mCol.Remove(CStr(lngPreDefID))

        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "Delete", Err)
    End Sub

    ''' <summary>
    ''' Only opParod is handled; any other area returns 0.
    ''' </summary>
    Public Function GetRegInteger(ByRef opEnumParent As clsUOPreDefText.EnumParentArea) As Short

        On Error GoTo ErrorHandler

        Select Case opEnumParent
            Case clsUOPreDefText.EnumParentArea.opParod
                GetRegInteger = OPUS.Global.OpusGlobal.Instance.Setting.GetSetting(12000, (38))
        End Select

        Exit Function
ErrorHandler:
        ClassError("BPreDefText", "GetRegInteger", Err)
    End Function

    ''' <summary>
    ''' Stores the value as text under the same setting GetRegInteger reads.
    ''' </summary>
    Public Sub SaveRegInteger(ByRef opEnumParent As clsUOPreDefText.EnumParentArea, ByRef intValue As Short)
        On Error GoTo ErrorHandler

        Select Case opEnumParent
            Case clsUOPreDefText.EnumParentArea.opParod
                OPUS.Global.OpusGlobal.Instance.Setting.SaveSetting(12000, (38), CStr(intValue))
        End Select
        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "SaveRegInteger", Err)
    End Sub

    ''' <summary>
    ''' Discards the current list first, so after an error partway through it holds only the rows
    ''' read so far. Each row goes through Add, so a repeated PreDefID is reported there and that
    ''' row is left out.
    ''' </summary>
    Public Sub GetData(ByRef opEnumDBType As clsUOPreDefText.EnumDBType, ByRef lngCategory As Integer, ByRef lngEmployeeID As Integer, ByRef opEnumOwner As clsUOPreDefText.EnumOwner)
        Dim rst As ADODB.Recordset
        Dim objNewMember As BPreDefText

        On Error GoTo ErrorHandler

        mCol = Nothing
        mCol = New Collection

        rst = objDB.GetData(opEnumDBType, lngCategory, lngEmployeeID, opEnumOwner)
        If Not rst.EOF Then
            Do While Not rst.EOF
                objNewMember = New BPreDefText
                With objNewMember
                    .PreDefTextID = Trim(rst.Fields("PreDefID").Value)
                    If IsDBNull(rst.Fields("TempText").Value) Then
                        .TextValue = ""
                    Else
                        .TextValue = Trim(rst.Fields("TempText").Value)
                    End If
                    .Prio = rst.Fields("newPrio").Value
                    .Category = rst.Fields("Category").Value
                    .Owner_ID = rst.Fields("Owner_ID").Value
                End With
                Add(objNewMember)
                objNewMember = Nothing
                rst.MoveNext()
            Loop
        End If
        rst = Nothing

        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "GetData", Err)


    End Sub

    ''' <summary>
    ''' Existing rows get only text and priority updated, so category and owner changes are not
    ''' saved. The id from AddNew is not written back.
    ''' </summary>
    Public Sub SaveOneRecord(ByRef objPreDef As BPreDefText)

        On Error GoTo ErrorHandler

        With objPreDef
            If .PreDefTextID = 0 Then
                Call objDB.AddNew(.Category, .Owner_ID, .TextValue, .Prio)
            Else
                Call objDB.Update(.PreDefTextID, .TextValue, .Prio)
            End If
        End With

        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "SaveOneRecord", Err)
    End Sub

    ''' <summary>
    ''' Works on any list passed in, through this object's connection. An error stops the loop, and
    ''' earlier entries stay saved.
    ''' </summary>
    Public Sub SaveAllRecords(ByRef objPreDefs As BPreDefTexts)

        On Error GoTo ErrorHandler

        For Each objPreDef In objPreDefs
            With CType(objPreDef, BPreDefText)
                If .PreDefTextID = 0 Then
                    Call objDB.AddNew(.Category, .Owner_ID, .TextValue, .Prio)
                Else
                    Call objDB.Update(.PreDefTextID, .TextValue, .Prio)
                End If
            End With
        Next

        Exit Sub
ErrorHandler:
        ClassError("BPreDefText", "SaveAllRecords", Err)
    End Sub

    ''' <summary>
    ''' No error handler, so failures reach the caller.
    ''' </summary>
    Public Function GetMaxPrio(ByRef lngCategory As Integer, ByRef lngEmployeeID As Integer, ByRef opEnumOwner As clsUOPreDefText.EnumOwner) As Short
        GetMaxPrio = objDB.GetMaxPrio(lngCategory, lngEmployeeID, opEnumOwner)
    End Function
End Class
