' Copies the refund settings edited on this form into the current record of objJr.rs for the
' Norwegian insurance systems. When a coverage group is chosen in cboDekning, LagreNorsk13 checks
' the public tariff number and then fills in the tariff type, minutes, amounts scaled by quantity,
' refund and distribution codes, debit mode, raised-compensation flag, supplement code and the
' FKHon fields. When no coverage group is chosen, it sets those fields to DBNull instead. The
' method only assigns field values, so saving the record is left to whoever calls it.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

#Region "Norway 2.0"

    ''' <summary>
    ''' A SelectedIndex of 0 in cboDekning counts as no coverage, which sends control to the branch
    ''' that clears the fields.
    ''' </summary>
    Private Sub LagreNorsk13()
        If cboDekning.SelectedIndex > 0 Then

            objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem

            ' InsuranceSystem has already been written at this point, so an early exit leaves that
            ' one field changed while the rest of the record stays as it was.
            If lblRefTakstVerdi.Text <> "" Then
                objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If

            ' By type of Takst
            Select Case True
                ' Select Case True takes the first checked option in the order 1, 2, 3, 4, 0. If
                ' no option is checked, Takst keeps its previous value.
                Case optPriceType(1).Checked
                    objJr.rs.Fields("Takst").Value = "H"
                Case optPriceType(2).Checked
                    objJr.rs.Fields("Takst").Value = "M"
                Case optPriceType(3).Checked
                    objJr.rs.Fields("Takst").Value = "L"
                Case optPriceType(4).Checked
                    objJr.rs.Fields("Takst").Value = "E"
                Case optPriceType(0).Checked
                    objJr.rs.Fields("Takst").Value = "T"
            End Select

            ' Minutes apply only to the time-based tariff, option 0. An empty txtMin leaves
            ' TidsDebTid unchanged, and CShort throws if the text is not numeric or does not fit
            ' in a Short.
            If optPriceType(0).Checked Then
                If txtMin.Text <> "" Then
                    objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If
            Else
                objJr.rs.Fields("TidsDebTid").Value = DBNull.Value
            End If

            objJr.rs.Fields("RefHon").Value = Ref_
            objJr.rs.Fields("RefBel").Value = Hon_

            Dim lAmount As Double
            Dim lSupplementByType As Integer

            ' A visible, non-blank dental-technician amount replaces the RefHon value set just
            ' above, and a value of zero clears it. Text that cannot convert to Double throws
            ' here.
            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then
                lAmount = Trim(txtTandTeknik.Text)
                If lAmount <> 0 Then
                    objJr.rs.Fields("RefHon").Value = lAmount
                Else
                    objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                End If
            End If

            ' Antall
            If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
                ' The scaled amounts are written back into the text boxes, and the FKHon fields
                ' further down read them from there. For example, a quantity of 3 turns 250 into
                ' 750, and each call scales whatever the boxes currently hold.
                objJr.rs.Fields("CodeX").Value = cboAntall.Text
                If IsNumeric(txtDKdanmark.Text) Then
                    txtDKdanmark.Text = CDbl(txtDKdanmark.Text) * CDbl(cboAntall.Text)
                End If

                If IsNumeric(txtDKSFU.Text) Then
                    txtDKSFU.Text = CDbl(txtDKSFU.Text) * CDbl(cboAntall.Text)
                End If
            End If

            ' Dekningsgruppe
            m_lNoRefType = GetItemData(Me.cboDekning, cboDekning.SelectedIndex)

            Select Case m_lNoRefType
                ' Coverage group 7 takes its refund code from the orthodontic list cboRefOrto
                ' instead of cboRef.
                Case 7
                    ' Ortho, K
                    objJr.rs.Fields("Refusjon").Value = GetItemData(Me.cboRefOrto, cboRefOrto.SelectedIndex)
                    objJr.rs.Fields("Fordeling").Value = m_lNoRefType

                Case 27
                    ' Ortho, V
                    m_lNoRefType = 16
                    ' Group 27 stores Fordeling as 16 and offsets the refund code by 75, so an
                    ' item data of 5 is saved as 80.
                    objJr.rs.Fields("Refusjon").Value = GetItemData(Me.cboRef, cboRef.SelectedIndex) + 75
                    objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                    ' m_lNoRefType is set back to 27 so that the FKHon2 selection below still
                    ' recognises this group.
                    m_lNoRefType = 27

                Case Else
                    objJr.rs.Fields("Refusjon").Value = GetItemData(Me.cboRef, cboRef.SelectedIndex)
                    objJr.rs.Fields("Fordeling").Value = m_lNoRefType
            End Select

            If lblRefTakstVerdi.Text = "501" Then
                ' Tariff 501 overrides the refund code chosen above with the item data from
                ' cboTid.
                objJr.rs.Fields("Refusjon").Value = GetItemData(Me.cboTid, cboTid.SelectedIndex)
            End If

            ' Debit
            Select Case GetItemData(Me.cboDekning, cboDekning.SelectedIndex)

                ' Only these coverage groups allow free-card debit "F", and it takes priority over
                ' direct debit "D" when both boxes are checked.
                Case 9, 11, 12, 18
                    ' Refus.
                    If chkFrikort.CheckState = Windows.Forms.CheckState.Checked Then
                        objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = Windows.Forms.CheckState.Checked Then
                        objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If
                Case Else

                    If chkDirekte.CheckState = Windows.Forms.CheckState.Checked Then
                        objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        objJr.rs.Fields("Debitering").Value = DBNull.Value
                    End If

            End Select

            Select Case InsuranceSystem

                Case Norsk.OpusNInsuranceSystem.IS2013

                    ' ForhojdErs is set only under IS2013, where it is True exactly at 100
                    ' percent. Other systems leave the field as it was.
                    If PasProsent = 100 Then
                        objJr.rs.Fields("ForhojdErs").Value = True
                    Else
                        objJr.rs.Fields("ForhojdErs").Value = False
                    End If

            End Select

            ' Honoar
            If optPriceType(0).Checked = True Then
                ' The hourly fee is stored only when it is positive; otherwise the existing
                ' FkHonTime stays.
                If m_lNoOffTimeTakst > 0 Then
                    objJr.rs.Fields("FkHonTime").Value = m_lNoOffTimeTakst
                End If


                ' Tellegg for spes.opplöring og/eller kompl.time
                lSupplementByType = 0

                ' The supplement code is the selected index of cboTimeTillegg plus 2 when the
                ' specialist box is checked, so index 1 with specialist gives 3. Specialist alone
                ' gives 5.
                If cboTimeTillegg.SelectedIndex > 0 Then
                    lSupplementByType = cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = Windows.Forms.CheckState.Checked Then
                        lSupplementByType = lSupplementByType + 2
                    End If
                Else
                    If chkTilleggSpesialist.CheckState = Windows.Forms.CheckState.Checked Then
                        lSupplementByType = 5
                    End If
                End If
            Else
                lSupplementByType = 0
            End If

            ' The code is saved as text, and it is "0" for every tariff type other than
            ' time-based.
            objJr.rs.Fields("AdditionalCharge").Value = CStr(lSupplementByType)
            ' Exactly one of FKHon and FKHon1 gets the amount, chosen by direct debit, and the
            ' other is cleared.
            If IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = Windows.Forms.CheckState.Checked Then
                    objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    objJr.rs.Fields("FKHon1").Value = DBNull.Value
                Else
                    objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    objJr.rs.Fields("FKHon").Value = DBNull.Value
                End If
            Else
                objJr.rs.Fields("FKHon").Value = DBNull.Value
                objJr.rs.Fields("FKHon1").Value = DBNull.Value
            End If

            ' The test is on txtDKdanmark even in the cases where txtDKSFU is the value read.
            If IsNumeric(txtDKdanmark.Text) Then
                Select Case InsuranceSystem
                    ' In IS2011 to IS2014, group 27 without direct debit takes the amount from
                    ' txtDKSFU; every other case uses txtDKdanmark.
                    Case Norsk.OpusNInsuranceSystem.IS2011
                        If m_lNoRefType = 27 Then
                            If Not chkDirekte.Checked Then
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                            Else
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                            End If
                        Else
                            objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                        End If

                    Case Norsk.OpusNInsuranceSystem.IS2012
                        If m_lNoRefType = 27 Then
                            If Not chkDirekte.Checked Then
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                            Else
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                            End If
                        Else
                            objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                        End If

                    Case Norsk.OpusNInsuranceSystem.IS2013
                        If m_lNoRefType = 27 Then
                            If Not chkDirekte.Checked Then
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                            Else
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                            End If
                        Else
                            objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                        End If

                    Case Norsk.OpusNInsuranceSystem.IS2014
                        If m_lNoRefType = 27 Then
                            If Not chkDirekte.Checked Then
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                            Else
                                objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                            End If
                        Else
                            objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                        End If

                    Case Else
                        ' Insurance systems not listed above always use txtDKdanmark.
                        objJr.rs.Fields("FKHon2").Value = BNum(txtDKdanmark.Text)
                End Select
            Else
                objJr.rs.Fields("FKHon2").Value = DBNull.Value
            End If

        Else
            ' With no coverage group, the refund fields are nulled and ForhojdErs becomes False
            ' rather than null. TakstID and TakstIDText are cleared here as well, although the
            ' other branch never writes them.
            objJr.rs.Fields("Fordeling").Value = DBNull.Value
            objJr.rs.Fields("TakstIDRef").Value = DBNull.Value
            objJr.rs.Fields("Refusjon").Value = DBNull.Value
            objJr.rs.Fields("Fordeling").Value = DBNull.Value
            objJr.rs.Fields("ForhojdErs").Value = False
            objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
            objJr.rs.Fields("FKHon").Value = DBNull.Value
            objJr.rs.Fields("FKHon1").Value = DBNull.Value
            objJr.rs.Fields("FKHon2").Value = DBNull.Value
            objJr.rs.Fields("FkHonTime").Value = DBNull.Value
            objJr.rs.Fields("TakstID").Value = DBNull.Value
            objJr.rs.Fields("TakstIDText").Value = DBNull.Value
        End If
    End Sub

#End Region


End Class
