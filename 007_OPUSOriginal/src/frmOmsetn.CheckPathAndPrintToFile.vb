Imports OPUS.Original
Imports System.IO
Imports OPUS.Global
Imports OPUS.Main

Namespace Global.OPUS.Original
Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

#Region " Deklarationer "
    Private _rallavikSetting As OpusSetting
#End Region
    ''' <summary>
    ''' Returns True only when the folder's access control list can be read; a missing folder or an
    ''' empty path lands in the Catch and yields False.
    ''' </summary>
    Private Function CheckPath(ByVal path As String) As Boolean
        Try
            ' Any exception while reading the folder's access control list counts as no access.
            Dim ds As System.Security.AccessControl.DirectorySecurity = Directory.GetAccessControl(path)
            CheckPath = True
        Catch ex As Exception
            CheckPath = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the text plus the writer's line terminator; neither ByRef argument is reassigned
    ''' here.
    ''' </summary>
    Private Sub PrintToFileSIE(ByRef fileWriterSE As StreamWriter, ByRef strTemp As String)
        fileWriterSE.WriteLine(strTemp)
    End Sub

End Class
End Namespace
