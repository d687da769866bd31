' frmEndreJrBel's handlers that no other piece holds, each doing what its name and the form's code tell. OK writes the amount back into the journal row in the field ShowAmount read it from (AHon for Swedish rows with
' distribution A/B or a subscription row P with AID, Hon otherwise; SetAmount) and closes. A price list chosen fetches
' its price levels (FillPrices) and shows the amount of the chosen level (ShowAmount). A changed price is checked as
' leaving the field checks it (UpdateSio10T). A new insurance list fetches its reference price list, as the load does.
Partial Friend Class frmEndreJrBel

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        Try
            Dim felt As Short = 0
            If OpusLang = 1 Then
                Select Case IkkeNull(objJr.rs.Fields("Fordeling").Value)
                    Case "A", "B"
                        felt = 1
                    Case "P"
                        If IkkeNullTall(objJr.rs.Fields("AID").Value) > 0 Then felt = 1
                End Select
            End If
            SetAmount(felt)
            objJr.rs.Update()
            Me.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmEndreJrBel.OKPB_Click")
        End Try
    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        If bLoaded Then
            FillPrices()
            ShowAmount()
        End If
    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        UpdateSio10T()
    End Sub

    Private Sub cboInsurancelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInsurancelist.SelectedIndexChanged
        If bLoaded Then
            SetInsuranceSystem()
            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(cboInsurancelist.SelectedValue)
            useSpecializedRefPrice = rowHasSpecRefPrice()
            SetTVR2008()
        End If
    End Sub

End Class
