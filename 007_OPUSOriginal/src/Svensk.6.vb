Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports OPUS.UI.General
Partial Public Module Svensk

#Region "Private"



    ''' <summary>
    ''' True gives "X" to mark a box. False leaves the box blank.
    ''' </summary>
    Private Function SettX(ByVal Felt As Boolean) As String

        If Felt Then
            Return "X"
        Else
            Return ""
        End If
    End Function

#End Region

End Module
