Imports OPUS.Original
Imports System.IO
Imports RALLAVIK.Global
Imports RALLAVIK.Main

Namespace Global.RALLAVIK.Original
Partial Public Class frmOmsetn
    Inherits RALLAVIK.UI.General.frmBase

#Region " Deklarationer "
    Private _rallavikSetting As RallavikSetting
#End Region
    Private Function GetSIEPath() As String
        Dim strBasePath As String
        _rallavikSetting = New RallavikSetting(False)
        Dim default_sie_importPath As String = CStr(_rallavikSetting.GetSetting(9000, 13, RallavikGlobal.Instance().ActiveComputer.ComputerID, SettingType.Client_Computer))

        Dim searchSI As String = ".SI"
        ' The match is case-sensitive and must come after position 0, so ".si" paths stay
        ' unchanged.
        If default_sie_importPath.Length > 0 AndAlso default_sie_importPath.IndexOf(searchSI) > 0 Then
            ' Keeps the text before the last backslash, e.g. "C:\Export\bok.SI" becomes
            ' "C:\Export".
            default_sie_importPath = Strings.Left(default_sie_importPath, InStrRev(default_sie_importPath, "\") - 1)

        End If

        strBasePath = default_sie_importPath

        If Trim(strBasePath) = "" Then
            strBasePath = "C:\SIE"
            If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
        Else
            ' A configured folder that does not exist also falls back to C:\SIE.
            If Dir(strBasePath, vbDirectory) = "" Then
                strBasePath = "C:\SIE"
                If Dir(strBasePath, vbDirectory) = "" Then MkDir(strBasePath)
            End If
        End If

        If Not CheckPath(strBasePath) Then
            strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If Not CheckPath(strBasePath) Then
                'Överkurs att visa ett meddelande? Eller låta programmet visa ett Access denied meddelande vid filskrivning?
                DisplayOrLogExportMessage("Du har inte tillgång till någon lagringsplats, kontakta systemansvarig!", False, True)
                ' An empty result means no usable folder was found.
                strBasePath = ""
            End If
        End If

        Return strBasePath
    End Function
    Private Function CheckPath(ByVal path As String) As Boolean
        Try
            ' Any exception while reading the folder's access control list counts as no access.
            Dim ds As System.Security.AccessControl.DirectorySecurity = Directory.GetAccessControl(path)
            CheckPath = True
        Catch ex As Exception
            CheckPath = False
        End Try
    End Function

    Private Sub PrintToFileSIE(ByRef fileWriterSE As StreamWriter, ByRef strTemp As String)
        fileWriterSE.WriteLine(strTemp)
    End Sub

End Class
End Namespace
