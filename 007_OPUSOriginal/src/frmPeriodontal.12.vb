Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form
#Region "Declaration and Code"
	
    'Needed to unload frmTeeth

	'User needs data about previous teethx

#End Region



    Private Sub frmPeriodontal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If objUOPeriodontal.ParodView <> 0 Then
        End If
    End Sub




    Private Sub TabStrip1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabStrip1.GotFocus
        ' Focus is passed back to the graph so keystrokes keep going to the chart rather than the
        ' tab strip.
        Me.ParodSetFocus()
    End Sub

    Private Sub frmPeriodontal_GotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus

    End Sub



  


End Class
