Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
' The members of frmAvstämning that its pieces call (AvstemmingNO, GetChangeAmount) and the handlers of the
' events its designer wires and no other piece handles.
Partial Friend Class frmAvstämning

    ''' <summary>
    ''' The save of cmdSparaSkriv for Norway, once its checks have passed: a difference is booked first
    ''' (fSparaDifferens), then the reconciliation (fSparaAvstämning), whose number is printed (fSkrivAvstämning).
    ''' Each step shows its own error and returns -1; the form closes when all went through.
    ''' </summary>
    Private Sub AvstemmingNO()
        Dim nAvstämningsID As Integer

        If BNum(txtDifferens.Text) <> 0 Then
            If fSparaDifferens() = -1 Then Exit Sub
        End If

        nAvstämningsID = fSparaAvstämning()
        If nAvstämningsID = -1 Then Exit Sub

        fSkrivAvstämning(nAvstämningsID)
        bDirty = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The change (växelkassa) the till holds: the cash that LagreChange and LagreInngaendeSaldo (modRegistrere)
    ''' keep in the business's Saldo row; 0 when it has none.
    ''' </summary>
    Private Function GetChangeAmount() As Double
        Dim cmd As New ADODB.Command With {.ActiveConnection = Evlevan.ConnOpus, .CommandText = "SELECT Kontant FROM Saldo WHERE Business_ID = ?"}
        cmd.Parameters.Append(cmd.CreateParameter("Business_ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , Evlevan.gsBusiness_ID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        If rs.EOF Then
            GetChangeAmount = 0
        Else
            GetChangeAmount = BNum(rs.Fields("Kontant").Value)
        End If
        rs.Close()
        rs = Nothing
    End Function

    Private Sub txtOpptaltKasse_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOpptaltKasse.Enter
        txtOpptaltKasse.SelectionStart = 0
        txtOpptaltKasse.SelectionLength = Len(txtOpptaltKasse.Text)
    End Sub

    Private Sub txtOpptaltKasse_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOpptaltKasse.Leave
        ' An empty box counts as 0, as in txtInbetCentralt_Leave.
        If txtOpptaltKasse.Text = "" Then txtOpptaltKasse.Text = 0
        txtOpptaltKasse.Text = VB6.Format(txtOpptaltKasse.Text, "#0.00")
    End Sub

    ''' <summary>
    ''' The counted cash sets the difference against the holding (nothing counted gives minus the holding, as
    ''' cmdSparaSkriv books it) and the outgoing balance (counted less the central deposit, as
    ''' txtInbetCentralt_TextChanged computes it). A difference asks for a comment.
    ''' </summary>
    Private Sub txtOpptaltKasse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOpptaltKasse.TextChanged
        If Not Loaded Then Exit Sub
        bDirty = True

        txtDifferens.Text = VB6.Format(BNum(txtOpptaltKasse.Text) - BNum(txtBehållning.Text), "#0.00")
        txtUtgåendeSaldo.Text = VB6.Format(BNum(txtOpptaltKasse.Text) - BNum(txtInbetCentralt.Text), "#0.00")
        If BNum(txtDifferens.Text) <> 0 Then
            lblComment.Visible = True
            txtComment.Visible = True
            lblMaxNumOfChar.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A new outgoing balance after loading counts as an entry made, so cmdSparaSkriv does not take the
    ''' reconciliation for an empty one.
    ''' </summary>
    Private Sub txtUtgåendeSaldo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUtgåendeSaldo.TextChanged
        If Loaded Then bDirty = True
    End Sub

End Class
End Namespace
