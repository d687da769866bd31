' Fills the second content text box of the referral form with prescription and cave text. The text
' comes from the FM API when the FM setting is on, and otherwise from the SFM helper when it is
' available. The box keeps its current contents whenever the chosen source gives null or empty
' text.
Partial Friend Class HenvNy
    Inherits OPUS.UI.General.frmBase

    Private Sub AddFMInformationOrthoReferral()
        If BusinessLogic.Const.General.UseFM Then
            Dim prescriptionAndCaveText As String = GetFmPrescriptionAndCaveText()
            ' A Nothing result, such as for a user without FM, leaves the existing text unchanged.
            If Not String.IsNullOrEmpty(prescriptionAndCaveText) Then
                _InnhT_2.Text = prescriptionAndCaveText
            End If
        ElseIf _sfmHelper.IsSfmAvailable Then
            Dim prescriptionAndCaveText = _sfmHelper.GetPrescriptionAndCaveText()
            If Not String.IsNullOrEmpty(prescriptionAndCaveText) Then
                _InnhT_2.Text = prescriptionAndCaveText
            End If
        End If

    End Sub

    Private Function GetFmPrescriptionAndCaveText()
        If Not BusinessLogic.Const.General.UseFM Then
            If _sfmHelper.IsSfmAvailable Then
                Return _sfmHelper.GetPrescriptionAndCaveText()
            End If
            Return Nothing
        End If

        Dim globalInstance = OPUS.Global.OpusGlobal.Instance
        Dim fmHelper = New UI.Main.Helper.EPrescriptionNorwayEpicrisisHelper(globalInstance.ActiveUser.UserID)
        ' The active user must be an FM user and the API must be reachable before the customer's
        ' actor row is queried.
        If Not globalInstance.ActiveUser.IsFMUser OrElse Not fmHelper.IsFMApiAvailable Then
            Return Nothing
        End If

        Return fmHelper.GetFmPrescriptionAndCaveText(globalInstance.ActiveCustomer.drActor)
    End Function

End Class
