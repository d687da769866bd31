Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Field 1 writes AHon, 2 writes RefHon, and any other value writes Hon. An empty price stores
    ''' DBNull rather than 0, and non-numeric text makes CDbl raise.
    ''' </summary>
    Private Sub SetAmount(ByRef intDataField As Short)

        Select Case intDataField
            Case 1
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("AHon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("AHon").Value = CDbl(txtPrice.Text)
                End If
            Case 2
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("RefHon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("RefHon").Value = CDbl(txtPrice.Text)
                End If
            Case Else
                If txtPrice.Text = "" Then
                    objJR.rs.Fields("Hon").Value = System.DBNull.Value
                Else
                    objJR.rs.Fields("Hon").Value = CDbl(txtPrice.Text)
                End If
        End Select

    End Sub

    Private Sub SettFiPriser(ByVal dblPrice As Double, ByRef AntFl As Short, ByRef intAntal As Short, ByRef dblMaxRate As Double, ByRef dblKela As Double)
        On Error GoTo feil
        Dim dblPricePerTooth As Double

        dblPricePerTooth = dblPrice
        If intAntal > 0 Then dblPricePerTooth = dblPrice / intAntal

        ' If txtDKSFU is not numeric, CDbl raises before the assignment, so the caller's dblKela
        ' keeps its old value and only the message is shown.
        dblKela = CDbl(txtDKSFU.Text)

        Exit Sub
feil:
        MessageBox.Show(CStr(Err.Number) & " " & Err.Description & " frmEndreJrBel: SettFiPriser")
    End Sub

    Private Sub TidsdebOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TidsdebOpt.CheckedChanged
        ' CheckedChanged also fires when the option is unchecked, so the rate list is only rebuilt
        ' when hourly billing is selected.
        If eventSender.Checked Then
            txtPrice.Text = ""
            ControlSettings(True)
            SettTimepriser()
            SettDeb()
            ' This runs last because it reads TidsdebOpt.Checked and hides the technician fields
            ' in hourly mode.
            ShowToothTechnique()
        End If
    End Sub

    Private Sub SettTimepriser()
        Dim objPris As New ADODB.Recordset

        Me.lstHon.Items.Clear()
        objPris.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        objPris.Open("Pris", adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not objPris.EOF Then
            Do While Not objPris.EOF
                ' Only rows for the current pubWID, or shared rows with BID 0, are listed.
                Select Case objPris.Fields("BID").Value
                    Case pubWID, 0
                        Dim argTypeOfCoin As Utils.TypeOfCoin = Utils.TypeOfCoin.OpusCurrencyPound
                        ' Tekst is padded to 40 characters so the amounts line up, e.g. an
                        ' 8-character text gets 32 spaces. Tekst longer than 40 characters gives
                        ' Space a negative count, which raises.
                        Dim X As Integer = Me.lstHon.Items.Add(objPris.Fields("Tekst").Value & Space(40 - Len(objPris.Fields("Tekst").Value)) & " " & Utils.GetCurrencyString(argTypeOfCoin) & " " & CStr(objPris.Fields("Timepris").Value))
                        ' ItemData keeps Timepris rounded by CInt to the nearest integer, with
                        ' halves going to the even value (850.5 gives 850, 851.5 gives 852), while
                        ' the visible text keeps the decimals.
                        Call VB6.SetItemData(lstHon, X, CInt(objPris.Fields("Timepris").Value))
                End Select
                objPris.MoveNext()
            Loop
        End If
        objPris.Close()
        objPris = Nothing

    End Sub

    ''' <summary>
    ''' Minutes can be typed or picked from the list, so both events recompute.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged
        SettDeb()
    End Sub

    Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.SelectedIndexChanged
        SettDeb()
    End Sub

    Private Sub ControlSettings(ByRef bEnabled As Boolean)
        With Me
            Me.lstHon.Enabled = bEnabled
            Me.lTimetakst.Enabled = bEnabled
            Me.lMin.Visible = bEnabled
            Me.txtMin.Visible = bEnabled
        End With

    End Sub

    Private Sub ShowToothTechnique()
        ' The technician amount is handled only for OpusLang 0, 1 and 4.
        If OpusLang = 0 OrElse OpusLang = 1 OrElse OpusLang = 4 Then
            Select Case IkkeNullTall(objJR.rs.Fields("Kode").Value)
                ' For these codes this method leaves the technician fields as they are.
                Case 25500, 25500, 27500

                Case Else
                    Me.lblTandTeknik.Visible = True
                    Me.txtTandTeknik.Visible = True
                    Me.txtTandTeknik.Text = IkkeNullTall(objJR.rs.Fields("TechnicanAmount").Value)

            End Select

            ' Hourly billing always hides the technician fields, overriding the code check above.
            If Me.TidsdebOpt.Checked = True Then
                lblTandTeknik.Visible = False
                txtTandTeknik.Visible = False
            End If
        End If
    End Sub

    Private Sub ShowAmount()
        If OpusLang = 1 Then
            ' When OpusLang is 1, Fordeling A and B, and P with an AID above 0, show the stored
            ' AHon. If AHon is null, the price box is left unchanged.
            Select Case IkkeNull(objJR.rs.Fields("Fordeling").Value)
                Case "A", "B"
                    If Not IsDBNull(objJR.rs.Fields("AHon").Value) Then
                        txtPrice.Text = objJR.rs.Fields("AHon").Value
                    End If
                Case "P"
                    If IkkeNullTall(objJR.rs.Fields("AID").Value) > 0 Then
                        If Not IsDBNull(objJR.rs.Fields("AHon").Value) Then
                            txtPrice.Text = objJR.rs.Fields("AHon").Value
                        End If
                    Else
                        Select Case True
                            Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                            Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                            Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                            Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
                        End Select
                        ' Until the form is loaded, the stored Hon overrides the chosen price
                        ' level, so the saved amount is shown first.
                        If Not bLoaded Then
                            If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                                txtPrice.Text = objJR.rs.Fields("Hon").Value
                            End If
                        End If
                    End If
                Case Else
                    Select Case True
                        Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                        Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                        Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                        Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
                    End Select
                    If Not bLoaded Then
                        If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                            txtPrice.Text = objJR.rs.Fields("Hon").Value
                        End If
                    End If
            End Select
        Else
            ' If no price level is checked, the price box keeps its current text.
            Select Case True
                Case HøyOpt.Checked : txtPrice.Text = Me.lblPriceType1.Text
                Case MiddelsOpt.Checked : txtPrice.Text = Me.lblPriceType2.Text
                Case LavOpt.Checked : txtPrice.Text = Me.lblPriceType3.Text
                Case EgenOpt.Checked : txtPrice.Text = Me.lblPriceType4.Text
            End Select
            If Not bLoaded Then
                If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                    txtPrice.Text = objJR.rs.Fields("Hon").Value
                End If
            End If
        End If

    End Sub

    Private Sub sTranslate()
        ' A missing resource string leaves that caption as designed instead of stopping the
        ' translation.
        On Error Resume Next

        Me.Text = LoadResString(3006)
        Me.TidsdebOpt.Text = LoadResString(3007)
        Me.EgenOpt.Text = LoadResString(3008)
        Me.LavOpt.Text = LoadResString(3009)
        Me.MiddelsOpt.Text = LoadResString(3010)
        Me.HøyOpt.Text = LoadResString(3011)
        Me.AvbrytPB.Text = LoadResString(2)
        Me.OKPB.Text = LoadResString(3)
        lbl(2).Text = LoadResString(3012)
        Me.lMin.Text = LoadResString(3013)
        Me.lTimetakst.Text = LoadResString(3014)
        Me.lblTandTeknik.Text = LoadResString(3180)

        'Set captions to match in blgrunn (Only Swedish)
        Me.lblPricelist.Text = GetString("ResText_PriceList", "Pricelist", False)
        Me.lblInsurancelist.Text = GetString("ResText_Insurancelist", "Insurancelist", False)

        ' These single letters are fixed and are not translated; the tooltips give the meaning.
        Me.optTVR2008.Text = "N"
        Me.optTVR2008Patient.Text = "P"
        Me.optTVR2008Child.Text = "B"
        Me.optTVR2008Subscription.Text = "A"
        Me.optTVR2008Compensation67.Text = "S"

        Me.ToolTip1.SetToolTip(Me.optTVR2008, "Normal")
        Me.ToolTip1.SetToolTip(Me.optTVR2008Patient, LoadResString(3149))
        Me.ToolTip1.SetToolTip(Me.optTVR2008Child, LoadResString(3147))
        Me.ToolTip1.SetToolTip(Me.optTVR2008Subscription, "Abonnemang")
        Me.ToolTip1.SetToolTip(Me.optTVR2008Compensation67, "Förhöjd ersättning 67+")

    End Sub


    Private Sub txtTandTeknik_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTandTeknik.TextChanged
        ' Blank technician text becomes "0" and is selected, so typing replaces it. Setting "0"
        ' raises this event again, but the text is no longer blank, so it does not loop.
        If Trim(Me.txtTandTeknik.Text) = "" Then
            Me.txtTandTeknik.Text = "0"
            Me.txtTandTeknik.SelectionStart = 0
            Me.txtTandTeknik.SelectionLength = Len(Me.txtTandTeknik.Text)
        End If
    End Sub

    Private Sub FillPrices()
        ' Without a Price_GUID the rate labels keep their previous values, and only ShowAmount
        ' runs.
        If objJR.rs.Fields("Price_GUID").Value Is DBNull.Value = False Then

            Dim objRs As ADODB.Recordset
            Dim strSQL As String
            Dim gPriceListGUID As Guid

            ' Single quotes are doubled so the GUID text cannot end the SQL string literal.
            strSQL = "SELECT * FROM TreatmentInsuranceView WHERE Price_GUID = '" & Replace(objJR.rs.Fields("Price_GUID").Value & "", "'", "''") & "'"

            ' With no price list chosen, the first matching row from any price list supplies the
            ' rates.
            If cboPricelist.SelectedValue <> Nothing Then
                gPriceListGUID = CType(cboPricelist.SelectedValue, Guid)
                strSQL = strSQL & " AND PriceListGUID = '" & gPriceListGUID.ToString & "'"
            End If

            objRs = New ADODB.Recordset
            objRs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' If no row matches, the labels keep their previous rates.
            If objRs.EOF = False Then
                ' The labels map high to Rate3, middle to Rate2, low to Rate1 and own to Rate4.
                lblPriceType1.Text = IkkeNullTall(objRs.Fields("Rate3").Value)
                lblPriceType2.Text = IkkeNullTall(objRs.Fields("Rate2").Value)
                lblPriceType3.Text = IkkeNullTall(objRs.Fields("Rate1").Value)
                lblPriceType4.Text = IkkeNullTall(objRs.Fields("Rate4").Value)
            End If
            objRs.Close()
            objRs = Nothing

        End If
        ShowAmount()

    End Sub

End Class
