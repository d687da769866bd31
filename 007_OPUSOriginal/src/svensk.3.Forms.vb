Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of svensk.3.vb; they wait for the forms/reports frmSERequest (issues 14, 15).
Imports log4net
Imports System.IO
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module Svensk
    Public Sub StartPreRequest(Optional DontShowSave As Boolean = False, Optional lngID As Integer = 0, Optional strID As String = "")

        Dim FormPreRequest As New frmSERequest With {.lngID = lngID, _
                                        .strID = strID, _
                                        .DontShowSave = DontShowSave}

        ' Modal; the call returns only after the form is closed.
        FormPreRequest.ShowDialog()

    End Sub
End Module
