Option Strict Off
Option Explicit On
' Left out: frmJrLinje's handlers written for the shared EVENTS list (issue 14) that wait, like the members they call:
' the load as FKassen's loads its form (LoadForm, in frmJrLinje.Waiting.vb); the reference tariff chooser (VelgNoTrRef,
' stands nowhere: the window it opens is written nowhere).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: cmdFinnRefTakst_Click: BC30451 'VelgNoTrRef' is not declared; frmJrLinje_Load: BC30451 'LoadForm' is not declared.
Partial Public Class frmJrLinje

    Private Sub frmJrLinje_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    Private Sub cmdFinnRefTakst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinnRefTakst.Click
        VelgNoTrRef(m_lNoRefType)
    End Sub

End Class
