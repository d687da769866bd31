' Copies the refund-editing form's control values into the current row of MainOpus.objJr.rs, with
' one routine for each of two Norwegian insurance variants. Both routines branch on the coverage
' combo. A real choice fills the tariff, price type, time, fees, quantity, distribution, refund,
' debit mode, raised-compensation flag, additional-charge code and three fee fields. Index 0 or no
' selection nulls most refund fields instead. The routines only assign field values and never call
' Update on the recordset. They also rewrite the two amount text boxes with quantity-scaled
' values, so those boxes hold the scaled amounts afterwards.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    Private Sub LagreNorsk09()

        ' A SelectedIndex of 0 and one of -1 (nothing chosen) both fail this test and take the
        ' clearing branch below.
        If cboDekning.SelectedIndex > 0 Then
            ' InsuranceSystem is written before the tariff check, so it stays set even if the
            ' routine exits with the warning.
            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem

            If lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                ' Exiting here leaves Takst, the fees, Refusjon and the other fields of the row
                ' with whatever values they already had.
                OPUS.UI.General.UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If
            Dim TandTeknik As Double

            ' Select Case True takes the first checked option in the order 1, 2, 3, 4, 0. If no
            ' option is checked, Takst is left unchanged.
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
            ' Minutes are kept only for the time-based price (option 0). An empty txtMin leaves
            ' the previous TidsDebTid in place, and CShort throws on non-numeric text or values
            ' outside the Short range.
            If optPriceType(0).Checked Then
                If Me.txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(Me.txtMin.Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = System.DBNull.Value
            End If
            ' RefHon takes Ref_ and RefBel takes Hon_ as defaults. RefHon may then be replaced by
            ' the dental-technician amount below.
            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_
            ' A visible, non-blank technician amount overrides RefHon. For example, "1250" stores
            ' 1250 and "0" stores DBNull. CDbl throws if the text is not numeric.
            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then
                TandTeknik = CDbl(Trim(txtTandTeknik.Text))
                If TandTeknik <> 0 Then
                    MainOpus.objJr.rs.Fields("RefHon").Value = TandTeknik
                Else
                    MainOpus.objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                End If
            End If

            ' The amounts are multiplied by the quantity before they are saved. With txtDKSFU
            ' "200" and cboAntall "3", the box becomes "600" and FKHon or FKHon1 later receives
            ' 600. CodeX stores the quantity text as it stands.
            If Me.cboAntall.Text <> "" And IsNumeric(Me.cboAntall.Text) Then
                MainOpus.objJr.rs.Fields("CodeX").Value = Me.cboAntall.Text
                If IsNumeric(Me.txtDKdanmark.Text) Then Me.txtDKdanmark.Text = CDbl(Me.txtDKdanmark.Text) * CDbl(Me.cboAntall.Text)
                If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * CDbl(Me.cboAntall.Text)
            End If

            ' Fordeling is the ItemData code of the chosen coverage, not its list position.
            MainOpus.objJr.rs.Fields("Fordeling").Value = CInt(VB6.GetItemData(Me.cboDekning, CInt(Me.cboDekning.SelectedIndex)))

            ' Coverage code 7 takes its refund code from cboRefOrto; every other code takes it
            ' from cboRef.
            Select Case CInt(VB6.GetItemData(Me.cboDekning, CInt(Me.cboDekning.SelectedIndex)))
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboRefOrto, CInt(Me.cboRefOrto.SelectedIndex)))
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboRef, CInt(Me.cboRef.SelectedIndex)))
            End Select
            ' Tariff "501" overrides the refund chosen above with cboTid's ItemData, whatever the
            ' coverage.
            If lblRefTakstVerdi.Text = "501" Then
                MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboTid, CInt(Me.cboTid.SelectedIndex)))
            End If
            ' For coverage codes 9, 11, 12 and 18, Frikort wins over Direkte ("F" before "D"). For
            ' other codes, chkFrikort is ignored.
            Select Case CInt(VB6.GetItemData(Me.cboDekning, CInt(Me.cboDekning.SelectedIndex)))
                'Debitering
                Case 9, 11, 12, 18
                    If chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
                Case Else
                    If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
            End Select
            'ForhojdErs
            If Me.chkNoArbTid.CheckState = System.Windows.Forms.CheckState.Checked Then
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
            Else
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            End If
            'FkHonTime
            Dim T__Int As Integer
            ' FkHonTime is written only for the time price and only when m_lNoOffTimeTakst is
            ' positive. Otherwise it keeps its previous value.
            If optPriceType(0).Checked Then
                If Me.m_lNoOffTimeTakst > 0 Then MainOpus.objJr.rs.Fields("FkHonTime").Value = Me.m_lNoOffTimeTakst
                'AdditionalCharge
                T__Int = 0
                ' Examples of the charge code: time-supplement index 2 with the specialist box
                ' ticked gives 4; index 1 alone gives 1; no supplement with the specialist box
                ' gives 5; no supplement and no specialist gives 0.
                If Me.cboTimeTillegg.SelectedIndex > 0 Then
                    T__Int = Me.cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                        T__Int = T__Int + 2
                    End If
                ElseIf Me.chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                    T__Int = 5
                End If
            Else
                ' Every non-time price type stores charge code 0, whatever the supplement controls
                ' show.
                T__Int = 0
            End If

            ' The code is stored as text, for example "4".
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(T__Int)

            ' The txtDKSFU amount goes to FKHon for direct debit and to FKHon1 otherwise, and the
            ' other field is nulled, so only one of them holds it.
            If IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            End If
            ' FKHon2 takes the quantity-scaled txtDKdanmark amount, or DBNull when that text is
            ' not numeric.
            If IsNumeric(txtDKdanmark.Text) Then
                MainOpus.objJr.rs.Fields("FKHon2").Value = CDbl(txtDKdanmark.Text)
            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            End If
        Else
            ' Clearing branch. Takst, TidsDebTid, RefHon, RefBel, Debitering, CodeX and
            ' InsuranceSystem are not touched here. ForhojdErs is set to False rather than DBNull.
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = System.DBNull.Value
        End If
    End Sub
    ''' <summary>
    ''' Writes the same fields in the same order as LagreNorsk09, except for two changes. Coverage
    ''' code 27 is remapped when Fordeling and Refusjon are stored, and FKHon2 may take the txtDKSFU
    ''' amount for IS2010.
    ''' </summary>
    Private Sub LagreNorsk10()
        If Me.cboDekning.SelectedIndex > 0 Then
            MainOpus.objJr.rs.Fields("InsuranceSystem").Value = InsuranceSystem
            If lblRefTakstVerdi.Text <> "" Then
                MainOpus.objJr.rs.Fields("TakstIDRef").Value = lblRefTakstVerdi.Text
            Else
                OPUS.UI.General.UserMessage.ShowWarning(Me, "Off. takstnummer må angis")
                Exit Sub
            End If
            Dim TandTeknik As Double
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
                If Me.txtMin.Text <> "" Then
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(Me.txtMin.Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("TidsDebTid").Value = System.DBNull.Value
            End If
            MainOpus.objJr.rs.Fields("RefHon").Value = Ref_
            MainOpus.objJr.rs.Fields("RefBel").Value = Hon_
            If txtTandTeknik.Visible AndAlso Trim(txtTandTeknik.Text) <> "" Then
                TandTeknik = CDbl(Trim(txtTandTeknik.Text))
                If TandTeknik <> 0 Then
                    MainOpus.objJr.rs.Fields("RefHon").Value = TandTeknik
                Else
                    MainOpus.objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                End If
            End If

            If Me.cboAntall.Text <> "" And IsNumeric(Me.cboAntall.Text) Then
                MainOpus.objJr.rs.Fields("CodeX").Value = Me.cboAntall.Text
                If IsNumeric(Me.txtDKdanmark.Text) Then Me.txtDKdanmark.Text = CDbl(Me.txtDKdanmark.Text) * CDbl(Me.cboAntall.Text)
                If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * CDbl(Me.cboAntall.Text)
            End If
            ' m_lNoRefType is a form-level field, so after this routine it holds the chosen
            ' coverage code for other members of the form.
            m_lNoRefType = CInt(VB6.GetItemData(Me.cboDekning, CInt(Me.cboDekning.SelectedIndex)))
            Select Case m_lNoRefType
                Case 7
                    MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboRefOrto, CInt(Me.cboRefOrto.SelectedIndex)))
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                ' Coverage 27 is stored as Fordeling 16, and its refund code is shifted by 75; for
                ' example, a cboRef ItemData of 50 stores 125. The field is reset to 27 so the
                ' FKHon2 test below still sees the original code.
                Case 27
                    m_lNoRefType = 16
                    MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboRef, CInt(Me.cboRef.SelectedIndex))) + 75
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
                    m_lNoRefType = 27
                Case Else
                    MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboRef, CInt(Me.cboRef.SelectedIndex)))
                    MainOpus.objJr.rs.Fields("Fordeling").Value = m_lNoRefType
            End Select
            If lblRefTakstVerdi.Text = "501" Then
                MainOpus.objJr.rs.Fields("Refusjon").Value = CInt(VB6.GetItemData(Me.cboTid, CInt(Me.cboTid.SelectedIndex)))
            End If
            ' The coverage code is read again from the combo here rather than from m_lNoRefType,
            ' so Debitering follows the unmapped code.
            Select Case CInt(VB6.GetItemData(Me.cboDekning, CInt(Me.cboDekning.SelectedIndex)))
                'Debitering
                Case 9, 11, 12, 18
                    If Me.chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "F"
                    ElseIf Me.chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
                Case Else
                    If Me.chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                    Else
                        MainOpus.objJr.rs.Fields("Debitering").Value = System.DBNull.Value
                    End If
            End Select
            'ForhojdErs
            If Me.chkNoArbTid.CheckState = System.Windows.Forms.CheckState.Checked Then
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
            Else
                MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            End If
            'FkHonTime
            Dim T__Int As Integer
            If optPriceType(0).Checked Then
                If Me.m_lNoOffTimeTakst > 0 Then MainOpus.objJr.rs.Fields("FkHonTime").Value = Me.m_lNoOffTimeTakst
                'AdditionalCharge
                T__Int = 0
                If Me.cboTimeTillegg.SelectedIndex > 0 Then
                    T__Int = Me.cboTimeTillegg.SelectedIndex
                    If chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                        T__Int = T__Int + 2
                    End If
                ElseIf chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked Then
                    T__Int = 5
                End If
            Else
                T__Int = 0
            End If

            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = CStr(T__Int)

            If IsNumeric(txtDKSFU.Text) Then
                If chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked Then
                    MainOpus.objJr.rs.Fields("FKHon").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
                Else
                    MainOpus.objJr.rs.Fields("FKHon1").Value = CDbl(txtDKSFU.Text)
                    MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            End If
            ' The gate tests txtDKdanmark even in the case where txtDKSFU supplies the value.
            If IsNumeric(txtDKdanmark.Text) Then
                If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010 Then
                    ' Under IS2010 with coverage 27 and no direct debit, FKHon2 takes the txtDKSFU
                    ' amount, the same one written to FKHon1 above. In every other case it takes
                    ' txtDKdanmark.
                    If m_lNoRefType = 27 Then
                        If Not chkDirekte.Checked Then
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(txtDKSFU.Text)
                        Else
                            MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(Me.txtDKdanmark.Text)
                        End If
                    Else
                        MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(Me.txtDKdanmark.Text)
                    End If
                Else
                    MainOpus.objJr.rs.Fields("FKHon2").Value = BNum(Me.txtDKdanmark.Text)
                End If
            Else
                MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            End If

        Else
            ' Same clearing as LagreNorsk09. m_lNoRefType is not updated on this path, so it keeps
            ' the value from the last save that had a coverage chosen.
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDRef").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Refusjon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("Fordeling").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
            MainOpus.objJr.rs.Fields("AdditionalCharge").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon1").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FKHon2").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("FkHonTime").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstID").Value = System.DBNull.Value
            MainOpus.objJr.rs.Fields("TakstIDText").Value = System.DBNull.Value
        End If
    End Sub

End Class
