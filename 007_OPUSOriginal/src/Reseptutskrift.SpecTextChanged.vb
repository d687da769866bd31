' Keeps two prescription objects, _prescr1 and _prescr2, in step with the form's edit controls as
' the user changes them, and sets the form's captions and tooltips. Each change handler does
' nothing while _updatingData is set. Otherwise it sets _dirty, calls SetModified(True) and copies
' control text into a prescription field. Most handlers pick the target prescription from
' scrollMedicament.Value, where 1 selects _prescr1 and 2 selects _prescr2. The shared text-box and
' check-box handlers write both prescriptions at once, without looking at the scroll position.
' Exceptions are caught in each handler: the change handlers pass them to VisErr, and Translate
' passes them to the base HandleError.
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.Pasientreg
Imports OPUS.Kassa
Imports OPUS.GalbemexLink.Kassalib
Imports OPUS.ERecept


Partial Friend Class Reseptutskrift
    Inherits frmBase

    ''' <summary>
    ''' Copies the first quantity box into SpecQuantityNumbers of the prescription chosen by the
    ''' scroll position. Any scroll value other than 1 or 2 writes no field, but the form is still
    ''' marked dirty and modified.
    ''' </summary>
    Private Sub txtSpecQuantity1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecQuantity1.TextChanged
        Try
            ' The _updatingData guard keeps the handler from marking the form modified or writing
            ' any field while the flag is set, so text set while it is on changes no prescription.
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                ' scrollMedicament.Value is read on every keystroke, so moving the scroll bar
                ' before typing sends the text to the other prescription. For example, with the
                ' value at 2, typing "3" sets _prescr2.SpecQuantityNumbers to "3" and leaves
                ' _prescr1 as it was.
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.SpecQuantityNumbers = txtSpecQuantity1.Text
                    Case 2
                        _prescr2.SpecQuantityNumbers = txtSpecQuantity1.Text
                End Select
            End If
        Catch ex As Exception
            ' The exception is shown through VisErr with the handler's name and is not rethrown,
            ' so a failed assignment does not escape the TextChanged event.
            VisErr(Me, ex, "Reseptutskrift.txtSpecQuantity1_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Second quantity box: the numeric part goes through txtSpecQuantity1, and the text part goes
    ''' here into SpecQuantityText of the selected prescription.
    ''' </summary>
    Private Sub txtSpecQuantity2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecQuantity2.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.SpecQuantityText = txtSpecQuantity2.Text
                    Case 2
                        _prescr2.SpecQuantityText = txtSpecQuantity2.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecQuantity2_TextChanged")
        End Try

    End Sub
    ''' <summary>
    ''' Writes SavedName of the selected prescription. textBoxIS_TextChanged and element 7 of
    ''' txtArraySweden also set SavedName, so whichever handler runs last decides the stored value.
    ''' </summary>
    Private Sub txtSpecSaveAs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecSaveAs.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.SavedName = txtSpecSaveAs.Text
                    Case 2
                        _prescr2.SavedName = txtSpecSaveAs.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecSaveAs_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Numeric strength box that feeds SpecStrengthNumbers. CheckBoxIS_CheckedChanged overwrites
    ''' the same field in both prescriptions with "1" or "0".
    ''' </summary>
    Private Sub txtSpecStrength1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecStrength1.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.SpecStrengthNumbers = txtSpecStrength1.Text
                    Case 2
                        _prescr2.SpecStrengthNumbers = txtSpecStrength1.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecStrength1_TextChanged")
        End Try

    End Sub
    ''' <summary>
    ''' Text strength box that feeds SpecStrengthText of the selected prescription.
    ''' textBoxIS_TextChanged also writes this field from txtServeoption3.
    ''' </summary>
    Private Sub txtSpecStrength2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecStrength2.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.SpecStrengthText = txtSpecStrength2.Text
                    Case 2
                        _prescr2.SpecStrengthText = txtSpecStrength2.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecStrength2_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the box into Times of the selected prescription. Element 5 of txtArraySweden writes
    ''' the same field.
    ''' </summary>
    Private Sub txtSpecTimes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecTimes.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.Times = txtSpecTimes.Text
                    Case 2
                        _prescr2.Times = txtSpecTimes.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecTimes_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the box into Type of the selected prescription. txtFormOfMedicine1/2 and element 1 of
    ''' txtArraySweden also write this field.
    ''' </summary>
    Private Sub txtSpecType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecType.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.Type = txtSpecType.Text
                    Case 2
                        _prescr2.Type = txtSpecType.Text
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtSpecType_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' A single handler serves twelve controls. It ignores which control fired and copies every
    ''' mapped field of both prescriptions from the current control contents, so both objects match
    ''' the whole form after any edit in this group. scrollMedicament is not consulted here.
    ''' </summary>
    Private Sub textBoxIS_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNameOfMedicine1.TextChanged, txtInstructions2.TextChanged, txtInstructions1.TextChanged, txtStrength1.TextChanged, txtQuantity1.TextChanged, txtFormOfMedicine1.TextChanged, txtQuantity2.TextChanged, txtStrength2.TextChanged, txtFormOfMedicine2.TextChanged, txtNameOfMedicine.TextChanged, txtServeroption2.TextChanged, txtServeoption3.TextChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                ' The same name box feeds both SavedName and Name_Renamed, so the two are equal
                ' after this handler runs. This replaces any separate value entered through
                ' txtSpecSaveAs or txtArraySweden(7).
                _prescr1.SavedName = txtNameOfMedicine1.Text
                _prescr1.Name_Renamed = txtNameOfMedicine1.Text
                _prescr1.Type = txtFormOfMedicine1.Text
                _prescr1.Strength = txtStrength1.Text
                _prescr1.Amount = txtQuantity1.Text
                _prescr1.Description = txtInstructions1.Text
                ' The two serve-option boxes are shared by both prescriptions: txtServeoption3
                ' goes to SpecStrengthText and txtServeroption2 goes to SpecQuantityText of each
                ' one.
                _prescr1.SpecStrengthText = txtServeoption3.Text
                _prescr1.SpecQuantityText = txtServeroption2.Text
                ' The second prescription takes its name from txtNameOfMedicine, which has no
                ' numeric suffix, while every other field comes from the controls ending in 2.
                _prescr2.SavedName = txtNameOfMedicine.text
                _prescr2.Name_Renamed = txtNameOfMedicine.text
                _prescr2.Type = txtFormOfMedicine2.Text
                _prescr2.Strength = txtStrength2.text
                _prescr2.Amount = txtQuantity2.Text
                _prescr2.Description = txtInstructions2.Text
                _prescr2.SpecStrengthText = txtServeoption3.text
                _prescr2.SpecQuantityText = txtServeroption2.Text
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.textBoxIS_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Turns the two check boxes into "1" or "0" strings in the Numbers fields of both
    ''' prescriptions. Both boxes are read again on each change, so for example checking
    ''' chkServeoption1 while chkServeoption4 is clear gives SpecQuantityNumbers "1" and
    ''' SpecStrengthNumbers "0" in _prescr1 and _prescr2.
    ''' </summary>
    Private Sub CheckBoxIS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkServeoption1.CheckedChanged, chkServeoption4.CheckedChanged
        Try
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                ' This replaces any number typed into txtSpecQuantity1 or txtSpecStrength1 for
                ' both prescriptions, and a later edit in those boxes overwrites it in turn for
                ' the selected one.
                If chkServeoption1.Checked Then
                    _prescr1.SpecQuantityNumbers = "1"
                    _prescr2.SpecQuantityNumbers = "1"
                Else
                    _prescr1.SpecQuantityNumbers = "0"
                    _prescr2.SpecQuantityNumbers = "0"
                End If
                If chkServeoption4.Checked Then
                    _prescr1.SpecStrengthNumbers = "1"
                    _prescr2.SpecStrengthNumbers = "1"
                Else
                    _prescr1.SpecStrengthNumbers = "0"
                    _prescr2.SpecStrengthNumbers = "0"
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.CheckBoxIS_CheckedChanged")
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves the whole txtArraySweden control array. The element's position picks the
    ''' field: 0 Name_Renamed, 1 Type, 2 Strength, 3 Amount, 4 Description, 5 Times, 6 Interval, 7
    ''' SavedName. The scroll position then picks the prescription.
    ''' </summary>
    Private Sub txtArraySweden_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArraySweden.TextChanged
        Try
            ' GetIndex is called before the _updatingData check, so it runs even when the change
            ' is ignored.
            Dim Index As Short = txtArraySweden.GetIndex(eventSender)
            If Not _updatingData Then
                _dirty = True
                SetModified(True)
                ' For example, editing txtArraySweden(3) with scrollMedicament at 1 sets
                ' _prescr1.Amount. An index outside 0 to 7 matches no case and writes nothing,
                ' although the form is already marked dirty and modified.
                Select Case Index
                    Case 0
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Name_Renamed = txtArraySweden(0).Text
                            Case 2
                                _prescr2.Name_Renamed = txtArraySweden(0).Text
                        End Select
                    Case 1
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Type = txtArraySweden(1).Text
                            Case 2
                                _prescr2.Type = txtArraySweden(1).Text
                        End Select
                    Case 2
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Strength = txtArraySweden(2).Text
                            Case 2
                                _prescr2.Strength = txtArraySweden(2).Text
                        End Select
                    Case 3
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Amount = txtArraySweden(3).Text
                            Case 2
                                _prescr2.Amount = txtArraySweden(3).Text
                        End Select
                    Case 4
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Description = txtArraySweden(4).Text
                            Case 2
                                _prescr2.Description = txtArraySweden(4).Text
                        End Select
                    Case 5
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.Times = txtArraySweden(5).Text
                            Case 2
                                _prescr2.Times = txtArraySweden(5).Text
                        End Select
                    Case 6
                        Select Case scrollMedicament.Value
                            Case 1
                                ' Interval is written only through element 6 of this array; no
                                ' other handler here touches it.
                                _prescr1.Interval = txtArraySweden(6).Text
                            Case 2
                                _prescr2.Interval = txtArraySweden(6).Text
                        End Select
                    Case 7
                        Select Case scrollMedicament.Value
                            Case 1
                                _prescr1.SavedName = txtArraySweden(7).Text
                            Case 2
                                _prescr2.SavedName = txtArraySweden(7).Text
                        End Select
                End Select
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.txtArraySweden_TextChanged")
        End Try
    End Sub


    ''' <summary>
    ''' Sets every caption and tooltip in one pass. Most texts come from numbered resources via
    ''' LoadResString, some from ProjectResources properties, and some are fixed Swedish, Danish or
    ''' Norwegian literals that stay the same whatever resources are loaded.
    ''' </summary>
    Public Overrides Sub Translate()
        Try
            Text = LoadResString(3911)
            grpDefaultCountry.Text = LoadResString(3912)
            lblPrescriptionLists.Text = ProjectResources.frmReseptReseptListor
            lblPrescriptions.Text = ProjectResources.frmReseptResepter
            grpReceipts.Text = LoadResString(7655)
            grpNorwayReceipts.Text = LoadResString(3913)
            Label1.Text = LoadResString(3914)
            Label3.Text = LoadResString(3916)
            VanligReseptOpt.Text = LoadResString(3917)
            TlfReseptOpt.Text = LoadResString(3918)
            FaxReseptOpt.Text = LoadResString(3919)
            cmdPriority.Text = LoadResString(6301)
            ' Literal caption and tooltip text for the specialised-medicine button, not taken from
            ' resources.
            cmdNewSpec.Text = "Ny särskild" '"New specialized"
            toolTip.SetToolTip(cmdNew, LoadResString(14))
            toolTip.SetToolTip(cmdNewSpec, "Ny särskilda läkemedel")
            toolTip.SetToolTip(cmdSave, LoadResString(42))
            toolTip.SetToolTip(cmdDelete, LoadResString(15))
            toolTip.SetToolTip(cmdPrint, LoadResString(832))
            cmdCancel.Text = LoadResString(2)
            lbLakemedelsform.Text = LoadResString(3921)
            lblBokst.Text = LoadResString(3922)
            lblDosering.Text = LoadResString(3923)
            lblExpedieras.Text = LoadResString(3924)
            lblGgr.Text = LoadResString(3925)
            lblIntervall.Text = LoadResString(3926)
            lblMängd.Text = LoadResString(3927)
            lblStyrka.Text = LoadResString(3929)
            ' Fixed captions for the ordination, shipping-remarks, pharmacy and county labels,
            ' written directly as literals.
            lblOrdination.Text = "Ordination"
            lblOther.Text = "Forsendelse og andre bemærkninger"
            lblPharmacy.Text = "Apotek"
            lblAmt.Text = "Amt"
            chkSwedish.Text = LoadResString(4396)
            lblPatWeight.Text = LoadResString(3934) & ":"
            lblInsuranceName.Text = LoadResString(3935) & ":"
            Label4.Text = LoadResString(3937) & ":"
            ' The two elements of the chkArrayUse control array get their captions by index.
            chkArrayUse(0).Text = LoadResString(3938)
            chkArrayUse(1).Text = LoadResString(3939)
            chkInsurance.Text = LoadResString(7652)
            lblPrescription.Text = LoadResString(7653) & ":"
            chkSwedish.Text = LoadResString(4396)
            ' The medicament label starts with the suffix " 1", which matches the first
            ' prescription.
            lblMedicament.Text = LoadResString(7654) & " 1"
            lblNamePresc.Text = LoadResString(7656) '"Name on prescription"
            lblName.Text = LoadResString(7657)
            lblMedicineNamePrescr.Text = LoadResString(7656)
            lblMedicineName.Text = LoadResString(7657) '"Name"
            lblMedicin.Text = "Præparatnavn - gemt"
            lblMedicinPrescr.Text = "Præparatnavn på recept"
            Label2.Text = "Rp - på resept"
            Label5.Text = "Rp - lagre som"
            ' The string-keyed LoadResString overload stores a message in a field for later use
            ' rather than on a control.
            _resNotConnectedToActiveEmployee = LoadResString("strNotConnectedToActiveEmployee")
            lblValidDate.Text = LoadResString(9565)
            lblValidDate.Text = LoadResString(9575)
            ' Paired labels for the two medicine blocks share one resource each, so both blocks
            ' show the same caption for name, form, strength, quantity and instructions.
            lblNameOfMedicine1.Text = LoadResString(9566)
            lblNameOfMedicine2.Text = LoadResString(9566)
            lblFormOfMedicine1.Text = LoadResString(9567)
            lblFormOfMedicine2.Text = LoadResString(9567)
            lblStrength1.Text = LoadResString(9568)
            lblStrength2.Text = LoadResString(9568)
            lblQuantity1.Text = LoadResString(9569)
            lblQuantity2.Text = LoadResString(9569)
            lblInstructions1.Text = LoadResString(9570)
            lblInstructions2.Text = LoadResString(9570)
            ' Captions for the serve-option controls whose values CheckBoxIS_CheckedChanged and
            ' textBoxIS_TextChanged copy into both prescriptions.
            chkServeoption1.Text = LoadResString(9571)
            lblServeoption2.Text = LoadResString(9572)
            lblServeoption3.Text = LoadResString(9573)
            chkServeoption4.Text = LoadResString(9574)
            ' Fixed Swedish caption for the company-information check box, not taken from
            ' resources.
            chkCompanyInfo.Text = "Skriv ej ut företagsinformation"
            ' The check boxes and labels from here on take their captions from ProjectResources
            ' properties, not from numbered resources.
            chkFiAboutProhibitionOfRenewal.Text = ProjectResources.PrescriptionForm_lblFiAboutProhibitionOfRenewal
            chkFiAboutDoseDispensing.Text = ProjectResources.PrescriptionForm_lblFiAboutDoseDispensing
            chkFiAboutContinuousMedication.Text = ProjectResources.PrescriptionForm_lblFiAboutContinousMedication
            chkFiAboutNoteSIC.Text = ProjectResources.PrescriptionForm_lblFiAboutNoteSIC
            chkFiAboutBanOnReplacement.Text = ProjectResources.PrescriptionForm_lblFiAboutBanOnReplacement
            chkFiAboutStartUsing.Text = ProjectResources.PrescriptionForm_lblFiAboutStartUsing
            lblFiAbout.Text = ProjectResources.PrescriptionForm_lblFiAbout
            chkFiReasonOtherCause.Text = ProjectResources.PrescriptionForm_chkFiReasonOtherCause
            chkFiReasonSpecialPermit.Text = ProjectResources.PrescriptionForm_chkFiReasonSpecialPermit
            chkFiReasonUrgentTreatment.Text = ProjectResources.PrescriptionForm_chkFiReasonUrgentTreatment
            chkFiReasonTechnicalDisturbance.Text = ProjectResources.PrescriptionForm_chkFiReasonTechnicalDisturbance
            lblFiReason.Text = ProjectResources.PrescriptionForm_lblFiReason

        Catch ex As Exception
            ' Unlike the change handlers, Translate sends errors to the base class HandleError. A
            ' failure stops the remaining captions from being set.
            MyBase.HandleError(ex)
        End Try
    End Sub
End Class
