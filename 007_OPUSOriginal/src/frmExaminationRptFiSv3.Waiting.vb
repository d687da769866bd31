' Left out: members moved unchanged out of frmExaminationRptFiSv3.vb; they wait: 'Patient' here is 007's own Patient class (OPUS.Original.Patient, the sex values Onyx reads), which shadows 022's OPUS.Data.Main.Patient the form means ('Value of type Customer cannot be converted to Patient').
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: PatientIsRegisteredAsVeteran: BC30311 Value of type 'Customer' cannot be converted to 'Patient'; btnVeteran_CheckedChanged: BC30451 'PatientIsRegisteredAsVeteran' is not declared.
Partial Public Class frmExaminationRptFiSv3

    Private Function PatientIsRegisteredAsVeteran() As Boolean
        Dim og As OpusGlobal = OpusGlobal.Instance
        ' The type must be exactly Patient, not a subclass, because GetType is compared with Is.
        If og.ActiveCustomer.[GetType]() Is GetType(Patient) AndAlso CType(og.ActiveCustomer, Patient).PatientClass = 3 Then
            Return True
        Else
            UserMessage.ShowInformation(Me, ProjectResources.frmSv3Fi_PatientNotRegisteredVeteran)
            Return False
        End If
    End Function

    Private Sub btnVeteran_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnVeteran.CheckedChanged
        If btnVeteran.Checked Then
            ' Controls go off while the veteran check may show its message, so nothing from the
            ' illness list stays selectable.
            DisableControls()
            If PatientIsRegisteredAsVeteran() Then
                EnableControls()
                SetTreatmentsForVeteran()
            Else
                ' Reverting to illness runs the illness handler, which re-enables the controls and
                ' loads the illness list.
                btnIllness.Checked = True
            End If
        End If

    End Sub
End Class
