' Handles risk input on the form: a mouse-down guard on NeitakkChk and four risk combo boxes. Each
' combo box's selection change leads to the same UpdateAbonnemangRisk(False) call.
Imports System.ComponentModel
Imports OPUS.UI.General

Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

    Private Sub NeitakkChk_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NeitakkChk.MouseDown
        ' If NeitakkChk is unchecked while FerdigChk is checked, an information message is shown
        ' and NeitakkChk stays unchecked.
        If Not NeitakkChk.Checked AndAlso FerdigChk.Checked Then
            UserMessage.ShowInformation(UpgradeSupport.LoadResString("THDPas_Ferdig_1") & vbCrLf & UpgradeSupport.LoadResString("THDPas_Ferdig_2"))
            NeitakkChk.Checked = False
            Exit Sub
        End If
        ' Only when both boxes are unchecked does the user get a question; Yes checks NeitakkChk
        ' and any other answer leaves it unchecked.
        If Not NeitakkChk.Checked AndAlso Not FerdigChk.Checked Then
            If UserMessage.ShowQuestion(UpgradeSupport.LoadResString("THDPas_Tilsyn_1") & vbCrLf & UpgradeSupport.LoadResString("THDPas_Tilsyn_2")) = DialogResult.Yes Then
                NeitakkChk.Checked = True
            Else
                NeitakkChk.Checked = False
            End If
        End If
    End Sub





    ''' <summary>
    ''' Caries, parodontitis, technical and general risk changes all trigger an identical refresh.
    ''' </summary>
    Private Sub cboCaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCaries.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    Private Sub cboParodontitis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParodontitis.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    Private Sub cboTechnical_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTechnical.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    Private Sub cboGeneral_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGeneral.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

End Class
