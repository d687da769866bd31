' These two methods copy the reimbursement controls of the refund edit form into the current row
' of the shared ADODB recordset MainOpus.objJr.rs. They only assign field values and neither calls
' Update, so the caller decides when the row is stored. Both follow the same path: if a coverage
' entry past index 0 is chosen in cboDekning, they fill the fields from the controls; otherwise
' they clear the reimbursement fields. LagreNorsk stamps the row with IS2007. LagreNorsk08 stamps
' it with the form's InsuranceSystem value, also writes RefHon/RefBel from Ref_/Hon_, and accepts
' a different set of coverage codes for "F" debiting.
#Region "Imports"

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic.BLCodeDescription


#End Region

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase


#Region "Lagring"

    ''' <summary>
    ''' Fills the reimbursement fields of the current row under the IS2007 system, or clears them
    ''' when no coverage is chosen.
    ''' </summary>
    Private Sub LagreNorsk()


        ' Index 0 of cboDekning is treated as "no coverage": only indexes above it lead to filling
        ' the fields, and anything else, including -1, goes to the clearing branch.
        If cboDekning.SelectedIndex > 0 Then

            ' This is written before the reference rate check below, so an early exit leaves
            ' InsuranceSystem already changed while later fields keep their previous values.
            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = Norsk.OpusNInsuranceSystem.IS2007

            If lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                ' Returning here skips every remaining assignment, and the Sub gives the caller no
                ' result to test.
                UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If

            ' Select Case True takes the first option button that is checked. If none is checked,
            ' Takst keeps whatever value the row already had.
            Select Case (True)
                Case optPriceType(1).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "H"
                Case optPriceType(2).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "M"
                Case optPriceType(3).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "L"
                Case optPriceType(4).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "E"
                Case optPriceType(0).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "T"
            End Select
            ' With time-based pricing (option 0) and an empty minutes box, TidsDebTid is left
            ' unchanged rather than cleared. CShort raises an exception for text that is not a
            ' whole number in Short range.
            If optPriceType(0).Checked Then
                If txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = DBNull.Value
            End If

            ' Only applies when the box is shown and not blank. A value of 0 stores NULL instead
            ' of zero, and non-numeric text makes CDbl raise an exception.
            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then

                Dim lTandTeknik As Double
                lTandTeknik = CDbl(Trim(txtTandTeknik.Text))

                If lTandTeknik <> 0 Then
                    MainOpus.objJr.rs.Fields("RefHon").Value = lTandTeknik
                Else
                    MainOpus.objJr.rs.Fields("RefHon").Value = DBNull.Value
                End If

            End If

            ' The quantity multiplies the amounts shown in the text boxes, and the products are
            ' what get stored in FKHon/FKHon1/FKHon2 below. For example, txtDKSFU "150" with
            ' cboAntall "3" becomes "450". The text boxes themselves are overwritten with the
            ' product.
            If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text
                If IsNumeric(txtDKdanmark.Text) Then
                    txtDKdanmark.Text = CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text)
                End If

                If IsNumeric(txtDKSFU.Text) Then
                    txtDKSFU.Text = CDbl(txtDKSFU.Text) * CDbl(cboAntall.Text)
                End If
            End If

            ' The ItemData of the chosen coverage entry, not its index or text, is stored as
            ' Fordeling and also drives the two Select Case blocks that follow.
            MainOpus.objJr.rs.Fields("Fordeling").Value = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)

            ' Coverage code 7 takes its refund code from cboRefOrto, and every other code takes it
            ' from cboRef.
            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
            End Select


            ' Only for these coverage codes can the free-card box produce "F", and it wins over
            ' direct debiting when both are ticked. For other codes the free-card box is ignored.
            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 1, 9, 10, 11, 12
                    If chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If

                Case Else
                    If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If
            End Select

            If chkNoArbTid.CheckState = System.Windows.Forms.CheckState.Checked Then
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
            Else
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            End If

            ' The additional charge applies to time-based pricing only. A surcharge index above 0
            ' is stored as that index, plus 2 when the specialist box is ticked (index 2 with
            ' specialist gives 4). The specialist box alone gives 5, and any other price type
            ' gives 0.
            Dim iTTillegg As Integer

            If optPriceType(0).Checked Then
                ' FkHonTime is only written for a positive rate, so otherwise it keeps its
                ' previous value.
                If m_lNoOffTimeTakst > 0 Then
                    MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                End If

                iTTillegg = 0
                If cboTimeTillegg.SelectedIndex > 0 Then
                    iTTillegg = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                        iTTillegg = iTTillegg + 2
                    End If
                ElseIf chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                    iTTillegg = 5
                End If
            Else
                iTTillegg = 0
            End If
            ' Stored as text, for example "4", even though the value is computed as an Integer.
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(iTTillegg)


            ' Exactly one of FKHon and FKHon1 receives the amount: FKHon when direct debiting is
            ' ticked, FKHon1 otherwise. The other one is set to NULL, and both are NULL when the
            ' text is not numeric.
            If IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            End If
            If IsNumeric(txtDKdanmark.Text) Then
                MainOpus.objJr.rs.Fields("FKHon2").Value = CDbl(txtDKdanmark.Text)
            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            End If
        Else
            ' With no coverage chosen, the reimbursement fields are nulled and ForhojdErs is set
            ' to False. Takst, TidsDebTid, RefHon, Debitering and CodeX are not touched.
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Same flow as LagreNorsk, but the insurance system comes from the form, and reference amounts
    ''' and rate identifiers are handled as well.
    ''' </summary>
    Private Sub LagreNorsk08()

        If cboDekning.SelectedIndex > 0 Then
            ' Uses the form's InsuranceSystem member instead of the fixed IS2007 value. As in
            ' LagreNorsk, it is written before the reference rate check can cause an early exit.
            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem


            If lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If

            Select Case True
                Case optPriceType(1).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "H"
                Case optPriceType(2).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "M"
                Case optPriceType(3).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "L"
                Case optPriceType(4).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "E"
                Case optPriceType(0).Checked
                    MainOpus.objJr.rs.Fields("Takst").Value = "T"
            End Select
            If optPriceType(0).Checked Then
                If txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = DBNull.Value
            End If

            ' RefHon is set from Ref_ first so that a non-blank, visible dental technique value
            ' below can overwrite it. A value of zero there replaces it with NULL.
            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_

            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then

                Dim lTandTeknik As Double
                lTandTeknik = CDbl(Trim(txtTandTeknik.Text))

                If lTandTeknik <> 0 Then
                    MainOpus.objJr.rs.Fields("RefHon").Value = lTandTeknik
                Else
                    MainOpus.objJr.rs.Fields("RefHon").Value = DBNull.Value
                End If

            End If

            ' Multiplies the displayed amounts in place, exactly as in LagreNorsk, before they are
            ' copied into the FKHon fields.
            If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                MainOpus.objJr.rs.Fields("CodeX").Value = cboAntall.Text
                If IsNumeric(txtDKdanmark.Text) Then
                    txtDKdanmark.Text = CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text)
                End If

                If IsNumeric(txtDKSFU.Text) Then
                    txtDKSFU.Text = CDbl(txtDKSFU.Text) * CDbl(cboAntall.Text)
                End If
            End If

            MainOpus.objJr.rs.Fields("Fordeling").Value = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)

            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
            End Select


            ' The set of coverage codes that allow "F" debiting differs from LagreNorsk: here it
            ' is 11, 12 and 18.
            Select Case VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)
                Case 11, 12, 18
                    If chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If

                Case Else
                    If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If
            End Select

            If chkNoArbTid.CheckState = System.Windows.Forms.CheckState.Checked Then
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
            Else
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            End If

            Dim iTTillegg As Integer

            ' Same rule as in LagreNorsk: surcharge index, plus 2 with specialist, 5 for
            ' specialist alone, and 0 unless the pricing is time-based.
            If optPriceType(0).Checked Then
                If m_lNoOffTimeTakst > 0 Then
                    MainOpus.objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                End If

                iTTillegg = 0
                If cboTimeTillegg.SelectedIndex > 0 Then
                    iTTillegg = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                        iTTillegg = iTTillegg + 2
                    End If
                ElseIf chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                    iTTillegg = 5
                End If
            Else
                iTTillegg = 0
            End If
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(iTTillegg)


            ' FKHon gets the amount for direct debiting and FKHon1 otherwise, and the unused one
            ' of the pair is set to NULL.
            If IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            End If
            If IsNumeric(txtDKdanmark.Text) Then
                MainOpus.objJr.rs.Fields("FKHon2").Value = CDbl(txtDKdanmark.Text)
            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            End If
        Else
            ' Unlike LagreNorsk, this clearing branch also nulls TakstID and TakstIDText, so no
            ' rate identifier stays on a row without coverage.
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = DBNull.Value
        End If

    End Sub


#End Region
End Class
