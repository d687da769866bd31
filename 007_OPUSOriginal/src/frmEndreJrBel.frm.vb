Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub
    Private Sub EgenOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EgenOpt.CheckedChanged
        ' CheckedChanged fires both for the button losing the check and the one gaining it. Only
        ' the newly checked button updates the amount.
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub
    Private Sub frmEndreJrBel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Short

        PrepareForPermissions()

        sTranslate()

        ' Fills the minutes list with 24 choices, from 5 through 120 in steps of 5.
        For i = 5 To 120 Step 5
            txtMin.Items.Add(CStr(i))
        Next

        _toothPosition = Convert.ToString(objJR.rs.Fields("Tann").Value)

        ' ToothPosition takes precedence over Tann whenever the two differ.
        If _toothPosition <> Convert.ToString(objJR.rs.Fields("ToothPosition").Value) Then
            _toothPosition = Convert.ToString(objJR.rs.Fields("ToothPosition").Value)
        End If

        If UpgradeSupport.OpusLang = 3 Then

            txtDKSFU.Visible = True
            lblKela.Visible = True

            If Not CInt(DataKonv.IkkeNullTall(objJR.rs.Fields("Debitering").Value)) = 0 Then

                OPUS.UI.General.UserMessage.ShowInformation(UpgradeSupport.LoadResString(7556))

                Me.Close()

            End If

        Else

            txtDKSFU.Visible = False
            lblKela.Visible = False

        End If

        ShowToothTechnique()


        If UpgradeSupport.OpusLang = 1 And DataKonv.IkkeNullTall(objJR.rs.Fields("InsuranceSystem").Value) = "200807" Then

            If IsDBNull(objJR.rs.Fields("InsuranceList_GUID").Value) = True Then

                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, GetCurrentInsuranceList)

            Else

                OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, New Guid(CStr(objJR.rs.Fields("InsuranceList_GUID").Value)))

            End If


            'Not a good solution. Need a better way.

            Dim insuranceTable As DataTable = CType(cboInsurancelist.DataSource, DataTable)
            Dim rowRemoved As Boolean

            ' A For Each cannot continue once a row has been removed from the collection it walks.
            ' So each removal exits the inner loop and the scan restarts, until a full pass
            ' removes nothing and only "200807" rows remain.
            Do
                rowRemoved = False

                For Each insuranceSystemRow As DataRow In insuranceTable.Rows

                    If insuranceSystemRow("InsuranceSystem") <> "200807" Then

                        insuranceTable.Rows.Remove(insuranceSystemRow)
                        rowRemoved = True
                        Exit For

                    End If

                Next
            Loop While rowRemoved

            cboInsurancelist.DataSource = insuranceTable

            SetInsuranceSystem()

            dsReferencePriceList = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetReferencePriceList(CType(cboInsurancelist.SelectedValue, Guid))

            useSpecializedRefPrice = rowHasSpecRefPrice()

            If useSpecializedRefPrice Then


                Dim type As Integer = 0

                ' A PriceType of 1 means the high reference price was used, so the box starts
                ' checked. Null is treated as 0.
                If Not IsDBNull(objJR.rs.Fields("PriceType").Value) Then type = objJR.rs.Fields("PriceType").Value
                cbUseHighRefPrice.Visible = True
                If type = 1 Then

                    cbUseHighRefPrice.Checked = True

                End If

            Else

                cbUseHighRefPrice.Visible = False
                ' The checkbox is hidden, so the reference price label and box move up into its
                ' place.
                lblReferencePrice.Location = New Point(6, 176)
                txtReferencePrice.Location = New Point(72, 176)


            End If

            SetTVR2008()

        Else
            ' Without the insurance controls, the form is narrowed by 150 and both buttons are
            ' shifted left to match.
            Me.Width = Me.Width - 150
            OKPB.Left = OKPB.Left - 150
            AvbrytPB.Left = AvbrytPB.Left - 150

            Dim insuranceListGuid As Guid
            If UpgradeSupport.OpusLang = 3 Then
                If Today.Year >= 2023 Then
                    insuranceListGuid = Guid.Empty
                Else
                    insuranceListGuid = GetCurrentInsuranceList()
                End If


            Else
                insuranceListGuid = GetCurrentInsuranceList()
            End If

            OPUS.UI.General.LoadComboBox.LoadCboInsuranceList(cboInsurancelist, insuranceListGuid)
            cbUseHighRefPrice.Visible = False
            lblReferencePrice.Location = New Point(6, 176)
            txtReferencePrice.Location = New Point(72, 176)

        End If

        If IsDBNull(objJR.rs.Fields("PriceList_GUID").Value) = True Then

            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, True)

        Else

            OPUS.UI.General.LoadComboBox.LoadCboPriceList(cboPricelist, New Guid(CStr(objJR.rs.Fields("PriceList_GUID").Value)))

        End If

        FillPrices()

        '-Vispris
        If Not objJR.rs.Fields("Takst").Value Is System.DBNull.Value Then
            Select Case objJR.rs.Fields("Takst").Value
                Case "H"
                    HøyOpt.Checked = True
                Case "M"
                    MiddelsOpt.Checked = True
                Case "L"
                    LavOpt.Checked = True
                Case "E"
                    EgenOpt.Checked = True
                Case "T"
                    TidsdebOpt.Checked = True
            End Select
        Else
            EgenOpt.Checked = True
        End If

        '- Tid
        If Not IsDBNull(objJR.rs.Fields("TidsDebTid").Value) Then
            txtMin.Text = objJR.rs.Fields("TidsDebTid").Value
        End If

        '- Honorar
        If txtPrice.Text = "" Then
            If Not IsDBNull(objJR.rs.Fields("Hon").Value) Then
                txtPrice.Text = objJR.rs.Fields("Hon").Value
            End If
        End If

        ' This is taken after the price list combo is loaded and the prices filled, so later code
        ' can compare against the list the line was opened with.
        _loadedPricelistIndex = Me.cboPricelist.SelectedIndex

        ' This is set last, so handlers that fire during loading can tell that the form is not yet
        ' ready.
        bLoaded = True

    End Sub

    Private Function rowHasSpecRefPrice() As Boolean

        Try

            Dim EmployeeLicenceID As Integer = CType(objJR.rs.Fields("BID").Value, Integer)
            Dim ActorID As Integer = 0

            Dim localrs As ADODB.Recordset = New ADODB.Recordset
            localrs.Open("Select ActorID from EmployeeActor Where EmployeeLicenseID = " & CStr(EmployeeLicenceID), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not localrs.EOF Then
                ActorID = DataKonv.IkkeNullTall(localrs.Fields("ActorID").Value)
            End If
            localrs.Close()
            localrs = Nothing

            ' Without a linked actor there is no setting to read, so no specialised reference
            ' price applies.
            If ActorID = 0 Then
                Return False
            End If

            Return New OPUS.Global.OpusSetting(False).GetSetting(9000, 21, ActorID, OPUS.Main.SettingType.BooleanValue)

        Catch ex As Exception
            ' Any failure while looking up the actor or the setting counts as no specialised
            ' reference price.
            Return False
        End Try

    End Function

    Private Sub HøyOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HøyOpt.CheckedChanged
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub

    Private Sub LavOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LavOpt.CheckedChanged
        If eventSender.Checked Then

            ControlSettings(False)
            ShowAmount()

            ShowToothTechnique()
        End If
    End Sub

    Private Sub lstHon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHon.SelectedIndexChanged

        SettDeb()

    End Sub

    Private Sub SettDeb()

        '--Setter debitert tid for gitt honorar brukt

        If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then

            ' Price is minutes divided by 60 times the hourly rate stored as the item data,
            ' rounded to a whole amount. For example, 30 minutes at a rate of 900 gives 0.5 × 900
            ' = 450. CShort limits the minutes to the Short range.
            txtPrice.Text = VB6.Format(((CShort(txtMin.Text) / 60) * VB6.GetItemData(lstHon, lstHon.SelectedIndex)), "####0")

        Else

            txtPrice.Text = ""

        End If

    End Sub

    Private Sub MiddelsOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MiddelsOpt.CheckedChanged
        If eventSender.Checked Then

            ControlSettings(False)

            ShowAmount()
            ShowToothTechnique()

        End If
    End Sub
End Class
