' Left out: frmEndreJrBel's handler written for the shared EVENTS list (issue 14) that waits, like the form's load in
' frmEndreJrBel.Waiting.vb, for SetInsuranceSystem, SetTVR2008 and rowHasSpecRefPrice, which stand only as frmJrLinje's
' own members. A new insurance list fetches its reference price list, as the load does.
Partial Friend Class frmEndreJrBel

    Private Sub cboInsurancelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInsurancelist.SelectedIndexChanged
        If bLoaded Then
            SetInsuranceSystem()
            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(cboInsurancelist.SelectedValue)
            useSpecializedRefPrice = rowHasSpecRefPrice()
            SetTVR2008()
        End If
    End Sub

End Class
