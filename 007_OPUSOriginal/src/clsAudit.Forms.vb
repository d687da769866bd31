Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of clsAudit.vb; they wait for the forms/reports frmAdminAuditDB, frmQueryAuditDB (issues 14, 15).
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class clsAudit
    Private WithEvents _frmQuery As frmQueryAuditDB

    ''' <summary>
    ''' These fields hold the dialogs only while they are shown, and they are cleared afterwards.
    ''' </summary>
    Private WithEvents _frmAdmin As frmAdminAuditDB

    Friend Function AdminAuditDB() As Integer

        On Error GoTo ErrorHandler
        _frmAdmin = New frmAdminAuditDB
        ' Only an OK from the admin dialog re-runs Init with the current main connection, so State
        ' reflects any changes made there. Cancel leaves the current session untouched.
        If _frmAdmin.ShowDialog() = DialogResult.OK Then
            Init(CnnOpusDB)
        End If
        _frmAdmin = Nothing
ErrorHandler:
    End Function

    ''' <summary>
    ''' Always returns 0. Errors raised by the dialog are swallowed at the label below.
    ''' </summary>
    Friend Function QueryAuditDB() As Integer

        On Error GoTo ErrorHandler
        _frmQuery = New frmQueryAuditDB
        _frmQuery.ShowDialog()
        ' Clearing the field after the modal dialog closes drops the WithEvents link to the form.
        _frmQuery = Nothing
ErrorHandler:
    End Function
End Class
