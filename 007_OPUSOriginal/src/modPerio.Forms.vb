Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modPerio.vb; they wait for the forms/reports frmJrLinje (issues 14, 15); members of left-out code CheckLogOutState, Flush, clsPerio, modPerio.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modPerio
    Public Function StartPerio(Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = 0, Optional ByVal refFrmJrLinje As frmJrLinje = Nothing, Optional ByVal bShowDeleted As Boolean = False, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing) As Boolean

        On Error GoTo l0

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim objPerio As New clsPerio

        ' The form reference is only set for the duration of the StartPerio call and is cleared
        ' right after.
        objPerio.refFrmJrLinje = refFrmJrLinje

        StartPerio = objPerio.StartPerio(bOnlyShow, lngPerioID, bShowDeleted, bShowFurc1525, bViseu, varIntMissingTeeth)

        objPerio.refFrmJrLinje = Nothing

        objPerio.Flush()

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        CheckLogOutState()

        Exit Function
l0:
        ' The wait cursor is reset on the error path as well.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: StartPerio")

    End Function
End Module
