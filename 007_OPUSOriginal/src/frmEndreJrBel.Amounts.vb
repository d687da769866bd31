' Handles the fee part of the form that edits a journal entry's amount, working on the current row
' of objJr.rs. FillPrices reads the four rates for the row's price record into lblPriceType1–4 and
' then calls ShowAmount. ShowAmount copies the rate for the checked option, or a stored fee, into
' txtPrice, and SetAmount writes txtPrice back to the AHon, RefHon or Hon field. Checking
' TidsdebOpt switches to hourly billing: the hourly rates are loaded into lstHon, the minute
' controls are shown and the tooth-technique field is hidden. The rate labels must be filled
' before ShowAmount reads them, which is why FillPrices calls it last.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEndreJrBel
	Inherits OPUS.UI.General.frmBase

	Public ToolTip1 As System.Windows.Forms.ToolTip

	Public WithEvents txtTandTeknik As OPUS.UI.GENERAL.OpusTextBox
	Public WithEvents lblTandTeknik As OPUS.UI.GENERAL.OpusLabel
	Public WithEvents lMin As OPUS.UI.GENERAL.OpusLabel
	Public WithEvents lTimetakst As OPUS.UI.GENERAL.OpusLabel
	''' <summary>
	''' These four labels hold the rates FillPrices loads, and ShowAmount copies one of them into
	''' txtPrice. Type1 goes with HøyOpt and gets Rate3, Type2 goes with MiddelsOpt and gets Rate2,
	''' Type3 goes with LavOpt and gets Rate1, and Type4 goes with EgenOpt and gets Rate4.
	''' </summary>
	Public WithEvents lblPriceType1 As System.Windows.Forms.Label
	Public WithEvents lblPriceType4 As System.Windows.Forms.Label
	Public WithEvents lblPriceType3 As System.Windows.Forms.Label
	Public WithEvents lblPriceType2 As System.Windows.Forms.Label
	Friend WithEvents lblInsurancelist As System.Windows.Forms.Label
	Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Public WithEvents lblDiagnose As System.Windows.Forms.Label
    ''' <summary>
    ''' sTranslate gives these options one-letter captions and puts the full wording in ToolTip1
    ''' tooltips.
    ''' </summary>
    Public WithEvents optTVR2008 As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Child As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Patient As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Subscription As System.Windows.Forms.RadioButton
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray

    ''' <summary>
    ''' Chooses the target field by intDataField: 1 writes AHon, 2 writes RefHon, and any other
    ''' value writes Hon. An empty box stores DBNull rather than 0, so the fee can be cleared. There
    ''' is no error handler, so a CDbl failure on non-numeric text goes to the caller.
    ''' </summary>
    Private Sub SetAmount(ByRef intDataField As Int16)

        Select Case intDataField
            Case 1

                If txtPrice.Text = "" Then
                    objJr.rs.Fields("AHon").Value = System.DBNull.Value
                Else
                    objJr.rs.Fields("AHon").Value = CDbl(txtPrice.Text)
                End If

            Case 2

                If txtPrice.Text = "" Then
                    objJr.rs.Fields("RefHon").Value = System.DBNull.Value
                Else
                    objJr.rs.Fields("RefHon").Value = CDbl(txtPrice.Text)
                End If

            Case Else

                If txtPrice.Text = "" Then
                    objJr.rs.Fields("Hon").Value = System.DBNull.Value
                Else
                    objJr.rs.Fields("Hon").Value = CDbl(txtPrice.Text)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The only result that goes back to the caller is dblKela, parsed from txtDKSFU. If that text
    ''' is empty or not numeric, control jumps to er and shows the error, and dblKela keeps the
    ''' value it had.
    ''' </summary>
    Private Sub SettFiPriser(ByVal dblPrice As Double, ByRef AntFl As Short, ByRef intAntal As Short, ByRef dblMaxRate As Double, ByRef dblKela As Double)
        On Error GoTo er
        Dim intAntFlDiv As Double = dblPrice
        ' Divides only for a positive count, so a count of 0 cannot divide by zero. For example, a
        ' price of 600 with intAntal 3 gives 200.
        If intAntal > 0 Then
            intAntFlDiv /= intAntal
        End If

        dblKela = Double.Parse(txtDKSFU.Text)

        Exit Sub
er:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description + " frmEndreJrBel: SettFiPriser")
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on uncheck, so the work runs only when the option becomes checked.
    ''' The price is cleared before the hourly rates load, and ShowToothTechnique runs last so it
    ''' sees TidsdebOpt as checked and hides the technique field.
    ''' </summary>
    Private Sub TidsdebOpt_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TidsdebOpt.CheckedChanged
        If eventSender.Checked Then
            txtPrice.Text = ""

            ControlSettings(True)
            SettTimepriser()
            SettDeb()

            ShowToothTechnique()
        End If
    End Sub

    ''' <summary>
    ''' Opens the whole Pris table read-only and forward-only. It lists only rows whose BID equals
    ''' pubWID or 0, and each listed row's Timepris is also stored as the item data.
    ''' </summary>
    Private Sub SettTimepriser()
        Dim rsTime As ADODB.Recordset = New ADODB.Recordset
        Dim iItemNo As Integer
        lstHon.Items.Clear()
        rsTime.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTime.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsTime.EOF Then
            Do Until rsTime.EOF
                '* Skal vi filtrere, eller er DentistID 0?
                Select Case rsTime.Fields("BID").Value
                    Case pubWID, 0
                        ' Pads Tekst to 40 characters so the currency and rate line up in a
                        ' column. For example, a 10-character text gets 30 spaces, then a space,
                        ' then the currency string and the rate.
                        iItemNo = lstHon.Items.Add(rsTime.Fields("Tekst").Value & Space(40 - Len(rsTime.Fields("Tekst").Value)) & " " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(rsTime.Fields("Timepris").Value))
                        SetItemData(lstHon, iItemNo, rsTime.Fields("Timepris").Value)
                End Select
                rsTime.MoveNext()
            Loop
        End If

        ' The recordset is opened on every switch to hourly mode and closed here after each load.
        rsTime.Close()
        rsTime = Nothing
    End Sub

    ''' <summary>
    ''' Typing in txtMin and picking from its list both recompute through SettDeb.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtMin.TextChanged
        SettDeb()
    End Sub
    Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtMin.SelectedIndexChanged
        SettDeb()
    End Sub

    ''' <summary>
    ''' True enables the hourly list and its label and shows the minute entry; False does the
    ''' reverse.
    ''' </summary>
    Private Sub ControlSettings(ByRef bEnabled As Boolean)
        lstHon.Enabled = bEnabled
        lTimetakst.Enabled = bEnabled
        lMin.Visible = bEnabled
        txtMin.Visible = bEnabled
    End Sub

    ''' <summary>
    ''' Acts only when OpusLang is 0, 1 or 4. For codes other than 25500 and 27500 it shows the
    ''' field filled with TechnicanAmount. For those codes it does not hide the field, so the field
    ''' keeps whatever visibility it already had.
    ''' </summary>
    Private Sub ShowToothTechnique()
        Select Case OpusLang
            Case 0, 1, 4

                Dim iCode As Double = IkkeNullTall(objJr.rs.Fields("Kode").Value)

                If iCode <> 25500 AndAlso iCode <> 25500 AndAlso iCode <> 27500 Then
                    lblTandTeknik.Visible = True
                    txtTandTeknik.Visible = True
                    txtTandTeknik.Text = CStr(CDbl(IkkeNullTall(objJr.rs.Fields("TechnicanAmount").Value)))
                End If

                ' Runs after the code check so that hourly billing always hides the field.
                If TidsdebOpt.Checked = True Then
                    lblTandTeknik.Visible = False
                    txtTandTeknik.Visible = False
                End If

        End Select
    End Sub


    ''' <summary>
    ''' With OpusLang 1 the row's Fordeling decides the price. A or B shows the stored AHon. P shows
    ''' AHon when AID is above 0 and otherwise falls back to the rate logic. Any other value uses
    ''' the rate logic. A null AHon leaves txtPrice unchanged.
    ''' </summary>
    Private Sub ShowAmount()

        Select Case OpusLang
            Case 1

                Select Case IkkeNull(objJr.rs.Fields("Fordeling").Value)
                    Case "A", "B"
                        If Not IsDBNull(objJr.rs.Fields("AHon").Value) Then
                            txtPrice.Text = objJr.rs.Fields("AHon").Value
                        End If

                    Case "P"
                        If IkkeNullTall(objJr.rs.Fields("AID").Value) > 0 Then
                            If Not IsDBNull(objJr.rs.Fields("AHon").Value) Then
                                txtPrice.Text = objJr.rs.Fields("AHon").Value
                            End If
                        Else

                            ' Select Case True takes the first checked option. If no option is
                            ' checked, txtPrice keeps its text.
                            Select Case True
                                Case HøyOpt.Checked
                                    txtPrice.Text = lblPriceType1.Text
                                Case MiddelsOpt.Checked
                                    txtPrice.Text = lblPriceType2.Text
                                Case LavOpt.Checked
                                    txtPrice.Text = lblPriceType3.Text
                                Case EgenOpt.Checked
                                    txtPrice.Text = lblPriceType4.Text
                            End Select

                            ' While bLoaded is False, the saved Hon replaces the rate just chosen,
                            ' so the stored fee is shown at first. Later option changes show the
                            ' list rate instead.
                            If bLoaded = False Then
                                If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then
                                    txtPrice.Text = objJr.rs.Fields("Hon").Value
                                End If
                            End If

                        End If

                    Case Else
                        Select Case True
                            Case HøyOpt.Checked
                                txtPrice.Text = lblPriceType1.Text
                            Case MiddelsOpt.Checked
                                txtPrice.Text = lblPriceType2.Text
                            Case LavOpt.Checked
                                txtPrice.Text = lblPriceType3.Text
                            Case EgenOpt.Checked
                                txtPrice.Text = lblPriceType4.Text
                        End Select

                        If bLoaded = False Then
                            If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then
                                txtPrice.Text = objJr.rs.Fields("Hon").Value
                            End If
                        End If

                End Select

            Case Else

                ' Example: MiddelsOpt checked and bLoaded True gives txtPrice the text of
                ' lblPriceType2.
                Select Case True
                    Case HøyOpt.Checked
                        txtPrice.Text = lblPriceType1.Text
                    Case MiddelsOpt.Checked
                        txtPrice.Text = lblPriceType2.Text
                    Case LavOpt.Checked
                        txtPrice.Text = lblPriceType3.Text
                    Case EgenOpt.Checked
                        txtPrice.Text = lblPriceType4.Text
                End Select

                If bLoaded = False Then
                    If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then txtPrice.Text = objJr.rs.Fields("Hon").Value
                End If

        End Select

    End Sub

    Private Sub sTranslate()
        ' If one resource or control fails, only that line is skipped and the rest of the captions
        ' are still set.
        On Error Resume Next
        Me.Text = LoadResString(3006)
        TidsdebOpt.Text = LoadResString(3007)
        EgenOpt.Text = LoadResString(3008)
        LavOpt.Text = LoadResString(3009)
        MiddelsOpt.Text = LoadResString(3010)
        HøyOpt.Text = LoadResString(3011)
        AvbrytPB.Text = LoadResString(2)
        OKPB.Text = LoadResString(3)
        lbl(2).Text = LoadResString(3012)
        lMin.Text = LoadResString(3013)
        lTimetakst.Text = LoadResString(3014)
        lblTandTeknik.Text = LoadResString(3180)

        'Using GetString add support for resource file. Ref 003_paris
        'Example this String will read property Text from resource file lblPricelist
        lblPricelist.Text = GetString("ResText_PriceList", "Pricelist", False)
        lblInsurancelist.Text = GetString("ResText_Insurancelist", "Insurancelist", False)

        ' These captions and tooltips are fixed Swedish text, not resource strings.
        lblDiagnose.Text = "Tillstånd"

        optTVR2008.Text = "N"
        optTVR2008Patient.Text = "P"
        optTVR2008Child.Text = "B"
        optTVR2008Subscription.Text = "A"
        optTVR2008Compensation67.Text = "S"

        ToolTip1.SetToolTip(optTVR2008, "Normal")
        ToolTip1.SetToolTip(optTVR2008Patient, LoadResString(3149))  'Egenbetalare
        ToolTip1.SetToolTip(optTVR2008Child, LoadResString(3147)) 'Barn ej betald
        ToolTip1.SetToolTip(optTVR2008Subscription, "Abonnemang")
        ToolTip1.SetToolTip(optTVR2008Compensation67, "Förhöjd ersättning 67+")



    End Sub

    ''' <summary>
    ''' Replaces a blank or whitespace-only value with "0" and selects it, so the next keystroke
    ''' overwrites it. Setting the text fires this handler again, but "0" is not blank, so it does
    ''' not repeat.
    ''' </summary>
    Private Sub txtTandTeknik_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTandTeknik.TextChanged

        If Trim(txtTandTeknik.Text) = "" Then
            txtTandTeknik.Text = "0"
            txtTandTeknik.SelectionStart = 0
            txtTandTeknik.SelectionLength = Len(txtTandTeknik.Text)
        End If
    End Sub

    ''' <summary>
    ''' Loads rates only when the row has a Price_GUID. Otherwise the labels keep their old values,
    ''' but ShowAmount still runs.
    ''' </summary>
    Private Sub FillPrices()


        If objJr.rs.Fields("Price_GUID").Value IsNot DBNull.Value Then

            Dim gPriceListGUID As Guid
            Dim sSQL As String = "SELECT * FROM TreatmentInsuranceView" & _
                                     " WHERE Price_GUID = ?"
            Dim sPriceGUID As String = CStr(objJr.rs.Fields("Price_GUID").Value)
            Dim cmdPris As ADODB.Command = New ADODB.Command
            cmdPris.ActiveConnection = AdoCon
            ' Keeps the parameter size at least 1, because an empty Price_GUID string would
            ' otherwise give a size of 0.
            cmdPris.Parameters.Append(cmdPris.CreateParameter("Price_GUID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(sPriceGUID)), sPriceGUID))

            ' ADO binds the ? markers by position, so parameters are appended in the same order as
            ' the conditions.
            If cboPricelist.SelectedValue <> Nothing Then
                gPriceListGUID = CType(cboPricelist.SelectedValue, Guid)
                sSQL = sSQL & " AND PriceListGUID = ?"
                ' 36 is the length of a Guid written by ToString in its default hyphenated form.
                cmdPris.Parameters.Append(cmdPris.CreateParameter("PriceListGUID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, gPriceListGUID.ToString))
            End If
            cmdPris.CommandText = sSQL

            Dim tmppris As ADODB.Recordset = New ADODB.Recordset
            tmppris.Open(cmdPris, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' Only the first matching row is used. If nothing matches, the labels keep the values
            ' they had.
            If Not tmppris.EOF Then


                lblPriceType1.Text = CStr(DataKonv.IkkeNullTall(tmppris.Fields("Rate3").Value))
                lblPriceType2.Text = CStr(DataKonv.IkkeNullTall(tmppris.Fields("Rate2").Value))
                lblPriceType3.Text = CStr(DataKonv.IkkeNullTall(tmppris.Fields("Rate1").Value))
                lblPriceType4.Text = CStr(DataKonv.IkkeNullTall(tmppris.Fields("Rate4").Value))

            End If
            tmppris.Close()
            tmppris = Nothing

        End If

        ShowAmount()

    End Sub


End Class
