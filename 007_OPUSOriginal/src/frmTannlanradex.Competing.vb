' Competing copies left out (frmTannlanradex): the copies of .vb's combo and NeitakkChk handlers (without Handles, so never run; .RiskHandlers.vb's
' copies, with Handles, build) and .RiskHandlers.vb's copies of the label handlers, Dispose and the empty UpdateAbonnemangRisk (.vb's, with its body, builds).
Partial Friend Class frmTannlanradex
    ''' <summary>
    ''' On mouse down the box is only ever set, never toggled here. If it is unchecked while
    ''' FerdigChk (finished) is checked, the user gets a notice and it stays unchecked. If both are
    ''' unchecked, a Yes to the question checks it and any other answer leaves it unchecked. An
    ''' already checked box passes through unchanged.
    ''' </summary>
    Private Sub NeitakkChk_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (Not NeitakkChk.Checked AndAlso FerdigChk.Checked) Then
            UserMessage.ShowInformation(UpgradeSupport.LoadResString("THDPas_Ferdig_1") & vbNewLine & UpgradeSupport.LoadResString("THDPas_Ferdig_2"))
            NeitakkChk.Checked = False

        ElseIf (Not NeitakkChk.Checked AndAlso Not FerdigChk.Checked) Then
            If (UserMessage.ShowQuestion(UpgradeSupport.LoadResString("THDPas_Tilsyn_1") & vbNewLine & UpgradeSupport.LoadResString("THDPas_Tilsyn_2")) = Windows.Forms.DialogResult.Yes) Then
                NeitakkChk.Checked = True
            Else
                NeitakkChk.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the four risk combos sends the same call, with firstTime False.
    ''' </summary>
    Private Sub cboCaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim firstTime As Boolean = False
        UpdateAbonnemangRisk(firstTime)
    End Sub

    Private Sub cboParodontitis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim firstTime As Boolean = False
        UpdateAbonnemangRisk(firstTime)
    End Sub

    Private Sub cboTechnical_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim firstTime As Boolean = False
        UpdateAbonnemangRisk(firstTime)
    End Sub

    Private Sub cboGeneral_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim firstTime As Boolean = False
        UpdateAbonnemangRisk(firstTime)
    End Sub
    Private Sub OpusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAbRisk.Click

    End Sub

    Private Sub lblCalculatedAbRisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCalculatedAbRisk.Click

    End Sub

    Private Sub UpdateAbonnemangRisk(ByRef firstTime As Boolean)

    End Sub
    ''' <summary>
    ''' The designer's components container is released only on an explicit dispose (Disposing
    ''' True), not from finalization. The base form's Dispose runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
