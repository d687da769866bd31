Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Global
Imports OPUS.UI.General

Partial Module VisiQuick
    ''' <summary>
    ''' Holds the handle of the loaded VQDDE32 library; 0 means not loaded. Each public call loads
    ''' and frees the library itself.
    ''' </summary>
    Private hInst As Int32
    Private Const COPYDATA_DIB As Int32 = 123456
    Private Const COPYDATA_JPG As Int32 = 123466
    ''' <summary>
    ''' Read once when the module is first used, so the main form must already exist by then.
    ''' </summary>
    Private MainWinHandle As Int32 = CInt(OpusGlobal.Instance.App.MainForm.Handle)

    Private Sub FreeDll()

        Try
            If hInst <> 0 Then
                FreeLibrary(hInst)
            End If
            ' Puts the current directory back to the program folder after LoadDll changed it.
            SetCurrentDirectory(VB6.GetPath)
        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            ' Cleared even when freeing fails, so the next LoadDll starts from scratch.
            hInst = 0
        End Try
    End Sub












    Private Function ConstructPhotoID(ByVal pID As String) As String
        ' Example: "123" becomes "v", 16 spaces and "123", 20 characters in all. An id longer than
        ' 19 characters is kept whole.
        Return ("v" & pID.PadLeft(19, " "c))
    End Function







    ''' <summary>
    ''' Expects "id|date,id|date"; an item without "|" gets today's date. Example: "ab,cd" gives pn
    ''' = 3, l = "ab" and rs = "cd". Items are not trimmed, so text after ", " keeps its leading
    ''' space in the key.
    ''' </summary>
    Public Function VQ_ProcessSearchResult(ByVal rs As String) As Dictionary(Of String, DateTime)
        rs = rs.Trim
        Dim r As New Dictionary(Of String, DateTime)
        Dim pn As Int32
        Dim l As String
        Dim key As String
        Dim t As DateTime
        While rs <> ""
            pn = InStr(rs, ",")
            If pn = 0 Then
                l = rs
                rs = ""
            Else
                l = rs.Substring(0, pn - 1)
                rs = rs.Substring(pn)
            End If
            pn = InStr(l, "|")
            If pn = 0 Then
                key = l
                t = Date.Today
            Else
                key = l.Substring(0, pn - 1)
                ' Date.Parse uses the current culture and throws on text it cannot read.
                t = Date.Parse(l.Substring(pn))
            End If
            ' A repeated id makes Add throw, and that is not caught here.
            r.Add(key, t)
        End While
        Return (r)

    End Function

    ''' <returns> 
    ''' All groups the user is a member in. 
    ''' A STATIC GROUP DOES NOT OVERRIDE THE DYNAMIC GROUPS, IT ADDS PERMISSIONS
    ''' </returns>
    Private Function GetUserGroupsForUser() As String

        Dim userId As Int32 = OpusGlobal.Instance().ActiveUser.UserID

        ' Only the first table is read, and each row must have a UserGroupName column.
        Dim ds As DataSet = New ExternalUserController().GetUserGroupsForUser(userId)

        Dim roleNames As Generic.List(Of String) = New Generic.List(Of String)

        For Each row As DataRow In ds.Tables(0).Rows
            roleNames.Add(row("UserGroupName").ToString())
        Next

        ' Gives "" when the user is in no group.
        Return (String.Join("; ", roleNames))
    End Function



End Module
