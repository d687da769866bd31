' frmIsTrygdRegning's members that wait (moved unchanged from frmIsTrygdRegning.vb; left out by Compile Remove): first error
' frmIsTrygdRegning.vb(101) "'SkrivIsTrygdRegning' is not declared" (the Icelandic claim print, an rpt* report, issue 15).
Option Strict Off
Option Explicit On

Imports OPUS.UI.General

Partial Friend Class frmIsTrygdRegning
	Inherits OPUS.UI.General.frmBase


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The partial-settlement number must be numeric only when partial settlement is checked.
        ' An empty field fails IsNumeric.
        If chkDeloppgjør.CheckState = CheckState.Checked And Not IsNumeric(txtDeloppgjørNummer.Text) Then
            UserMessage.ShowWarning(Me, "Du må angi et tall i feltet for deloppgjørsnummer")
            Exit Sub
        End If

        ' A RegnID of 0 means a new invoice. Otherwise the existing invoice is updated in place
        ' with the selected types.
        If RegnID = 0 Then
            If Not Stopp() Then
                RegnID = NyTrygdRegning(m_DeknType, m_RegnType)
                ' NyTrygdRegning must return a positive ID before the new invoice is printed.
                If RegnID > 0 Then
                    SkrivIsTrygdRegning(RegnID, True)
                End If
                ' RegnID goes back to 0 so the form stays in new mode. The next OK creates another
                ' invoice, and VisTyper refreshes the choices.
                RegnID = 0
                VisTyper(SoknID)
            End If
        Else
            If Not Stopp() Then
                OppdaterTrygdRegning(m_DeknType, m_RegnType, RegnID)
            End If
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' Only a saved invoice (RegnID > 0) can be printed.
        If RegnID > 0 Then
            SkrivIsTrygdRegning(RegnID, True)
        Else
            UserMessage.ShowWarning(Me, "Intet å skrive ut")
        End If
    End Sub
End Class
