' Left out: members of an older copy of Kostnadsoverslag (with Kostnadsoverslag.OlderCopy.vb and .Grid.OlderCopy.vb; no
' VAT columns); the newer copy in Kostnadsoverslag.vb, .Grid.vb and .Edit.vb builds.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic
Imports Opus.Global
Imports OPUS.UI.General

Partial Class Kostnadsoverslag
    ''' <summary>
    ''' Reads the patient's two ATB allowances into ATBAmount1 and ATBAmount2. An allowance that is
    ''' marked used or whose used flag is null counts as 0; an unused one gives its amount. For
    ''' example, Amount1 400 with Used1 False gives ATBAmount1 400, and Used2 True gives ATBAmount2
    ''' 0 whatever Amount2 holds. When the patient has no row, both fields keep whatever they held
    ''' before.
    ''' </summary>
    Private Sub GetATBInfo()

        Dim rsFK As ADODB.Recordset

        Dim Var As String
        Var = "SELECT PatientActorID, Amount1, Used1, Amount2, Used2 FROM SeFKPatientActor WHERE PatientActorID = " & GLBPID
        rsFK = New ADODB.Recordset
        rsFK.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' A forward-only, read-only open is enough, because the single row is read once and
        ' nothing is written back.
        rsFK.Open(Var, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsFK.EOF Then
            'UPGRADE_WARNING: Searching a default property on rsFK.Fields(..). more items. Klikk HER for å få flere opplysninger.
            If Not IsDBNull(rsFK.Fields("Used1").Value) Then
                If rsFK.Fields("Used1").Value = True Then   'ATB 1 is used
                    ATBAmount1 = 0
                Else
                    ATBAmount1 = rsFK.Fields("Amount1").Value
                End If
            Else
                ATBAmount1 = 0
            End If

            'UPGRADE_WARNING: Searching a default property on rsFK.Fields(..). more items. Klikk HER for å få flere opplysninger.
            If Not IsDBNull(rsFK.Fields("Used2").Value) Then
                If rsFK.Fields("Used2").Value = True Then   'ATB 2 is used
                    ATBAmount2 = 0
                Else
                    ATBAmount2 = rsFK.Fields("Amount2").Value
                End If
            Else
                ATBAmount2 = 0
            End If
        End If
        ' The recordset is closed only if it is still open, since Close on a closed recordset
        ' raises an error.
        If rsFK.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rsFK.Close()
        End If
        rsFK = Nothing
    End Sub

    ''' <summary>
    ''' Sets which ATB box can be ticked from the active patient's FkPatientData, not from the
    ''' fields GetATBInfo fills. Both boxes start disabled, so an allowance that is used or zero
    ''' stays locked.
    ''' </summary>
    Private Sub SetATBInfo()
        chkATB1.Enabled = False
        chkATB2.Enabled = False

        Dim patient As PatientHandler = CType(OpusGlobal.Instance().ActiveCustomerHandler, PatientHandler)


        ' ATB 2 is offered whenever it is unused and has money left.
        If (patient.FkPatientData.Used2 = False And patient.FkPatientData.Amount2 > 0) Then
            chkATB2.Enabled = True
        End If

        If (patient.FkPatientData.Used1 = False And patient.FkPatientData.Amount1 > 0) Then
            ' ATB 1 is offered only once ATB 2 is gone (zero or used), so the two are spent in the
            ' order 2, then 1. With Amount1 500, Amount2 300 and neither used, only chkATB2 opens;
            ' after Used2 turns True, chkATB1 opens as well.
            If (patient.FkPatientData.Amount2 = 0 Or patient.FkPatientData.Used2 = True) Then
                chkATB1.Enabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Switches the form between editing and viewing. The OK button's text changes (resource 3 or
    ''' 6) and the print and insurance inputs follow EditMode. It sets both ATB boxes straight from
    ''' EditMode and ignores SetATBInfo's rule, so whichever of the two is called last decides the
    ''' boxes' state.
    ''' </summary>
    Private Sub SetEditMode(ByVal EditMode As Boolean)

        If EditMode Then
            OKPB.Text = LoadResString(3)
        Else
            OKPB.Text = LoadResString(6)
        End If


        chkJr.Enabled = EditMode
        txtPrintOutHeader.Enabled = EditMode
        txtPrintOutText.Enabled = EditMode
        txtInsuranceStartValue1.Enabled = EditMode
        txtInsuranceStartValue2.Enabled = EditMode
        chkATB1.Enabled = EditMode
        chkATB2.Enabled = EditMode
    End Sub

    ''' <summary>
    ''' Saves and prints the estimate. Each chosen recipient option needs an entry picked in its
    ''' combo box, or the click stops with a message before anything is saved.
    ''' </summary>
    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If TrKontOpt.Checked = True AndAlso TrKontorCbo.SelectedIndex = -1 Then
                UserMessage.ShowInformation(Me, LoadResString(3886)) 'Velg kontor
                Exit Sub
            End If
            If SosKontOpt.Checked = True AndAlso SosKontorCbo.SelectedIndex = -1 Then
                UserMessage.ShowInformation(Me, LoadResString(3887)) 'Velg kontor
                Exit Sub
            End If
            If FSelskapOpt.Checked = True AndAlso FSelskapCbo.SelectedIndex = -1 Then
                UserMessage.ShowInformation(Me, LoadResString(3894)) 'Velg kontor
                Exit Sub
            End If
            PerformanceLogger.Instance.FeatureStarted("Print cost estimate", "OKPB_Click")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' SeKostOverslag False marks a new estimate. It is saved with a customer text built
            ' from either the resource text (patient chosen) or the name in lNavn, followed by the
            ' currency sign. A copy is saved with an empty text.
            If SeKostOverslag = False Then
                Dim customertext As String
                If PasOpt.Checked Then
                    customertext = LoadResString(3890) & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " "
                Else
                    customertext = lNavn.Text & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " "
                End If

                SaveData(customertext, CostEstimateID, RecordID)
            Else
                SaveData("", CostEstimateID, RecordID)
            End If

            ' Tot is cleared before PrintGrid, which totals the grid again.
            Tot = 0

            PrintGrid()

            ' The audit event tells a first print (PrintPaymentPlan) from a reprint
            ' (PrintPaymentPlanCopy); both are logged against CostEstimateID.
            If SeKostOverslag = True Then
                ' One audit entry only if copy
                MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlanCopy, clsAudit.AuditSeverity.Low, "Print PaymentPlanCopy PatientID " & GLBPID, False)

            Else
                ' One audit entry only if new
                MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlan, clsAudit.AuditSeverity.Low, "Print PaymentPlan PatientID " & GLBPID, False)

            End If
            ' From here on, any further print of this estimate is logged and saved as a copy.
            SeKostOverslag = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            PerformanceLogger.Instance.FeatureEnded("OKPB_Click")
            Close()
        Catch ex As Exception
            VisErr(Me, ex, "Kostnadsoverslag: OKPB_Click")
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the option being ticked and the one being cleared, so only the
    ''' option becoming checked acts. With the patient as recipient, the address is the patient's
    ''' own (GLBPID), and the new and delete buttons are disabled.
    ''' </summary>
    Private Sub PasOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim eventSenderChecked As Boolean = eventSender.Checked
        If eventSenderChecked Then
            Try
                If PasOpt.Checked Then
                    pbNy.Enabled = False
                    pbSlett.Enabled = False
                    SettAdr(GLBPID)
                End If
            Catch ex As Exception
                VisErr(Me, ex, "Kostnadsoverslag, PasOpt_Click")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The social office as recipient: new and delete are enabled. Edit is enabled and the address
    ''' shown only when an office is chosen; with none, SettAdr gets 0.
    ''' </summary>
    Private Sub SosKontOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim eventSenderChecked As Boolean = eventSender.Checked
        Dim ID As Integer

        If eventSenderChecked Then
            Try
                If SosKontOpt.Checked Then
                    pbNy.Enabled = True
                    pbSlett.Enabled = True
                    If SosKontorCbo.SelectedIndex <> -1 Then
                        pbEndre.Enabled = True
                        ID = GetItemData(SosKontorCbo, SosKontorCbo.SelectedIndex)
                        SettAdr(ID)
                    Else
                        pbEndre.Enabled = False
                        ID = 0
                        SettAdr(ID)
                    End If
                End If
            Catch ex As Exception
                VisErr(Me, ex, "Kostnadsoverslag, SosKontOpt_Click")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the county recipient, using cboCounty's item data as the address ID.
    ''' </summary>
    Private Sub orbCounty_CheckedChanged(sender As Object, e As EventArgs)
        If (sender.Checked()) Then
            Dim id As Integer

            Try
                If (orbCounty.Checked()) Then
                    pbNy.Enabled = True
                    pbSlett.Enabled = True
                    If (cboCounty.SelectedIndex <> -1) Then
                        pbEndre.Enabled = True
                        id = GetItemData(cboCounty, cboCounty.SelectedIndex)
                        SettAdr(id)
                    Else
                        pbEndre.Enabled = False
                        id = 0
                        SettAdr(id)
                    End If
                End If
            Catch ex As Exception
                VisErr(Me, ex, "Kostnadsoverslag, orbCounty_CheckedChanged")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A new office choice re-runs the option handler with the option as sender. That handler acts
    ''' only while SosKontOpt is checked, so picking from the combo alone does not switch the
    ''' recipient.
    ''' </summary>
    Private Sub SosKontorCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next

        If SosKontorCbo.SelectedIndex <> -1 Then
            Call SosKontOpt_CheckedChanged(SosKontOpt, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Insurance office recipient, handled as the social office is: edit and the address depend on
    ''' a chosen entry in TrKontorCbo.
    ''' </summary>
    Private Sub TrKontOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim eventSenderChecked As Boolean = eventSender.Checked
        Dim ID As Integer

        If eventSenderChecked Then
            Try
                If TrKontOpt.Checked Then
                    pbNy.Enabled = True
                    pbSlett.Enabled = True
                    If TrKontorCbo.SelectedIndex <> -1 Then
                        pbEndre.Enabled = True
                        ID = GetItemData(TrKontorCbo, TrKontorCbo.SelectedIndex)
                        SettAdr(ID)
                    Else
                        pbEndre.Enabled = False
                        ID = 0
                        SettAdr(ID)
                    End If
                End If
            Catch ex As Exception
                VisErr(Me, ex, "Kostnadsoverslag, TrKontOpt_Click")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the address and the edit button while TrKontOpt is the chosen recipient; otherwise
    ''' the re-run handler does nothing.
    ''' </summary>
    Private Sub TrKontorCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next

        If TrKontorCbo.SelectedIndex <> -1 Then
            Call TrKontOpt_CheckedChanged(TrKontOpt, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Insurance company recipient, following the same rules with FSelskapCbo.
    ''' </summary>
    Private Sub FSelskapOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim eventSenderChecked As Boolean = eventSender.Checked
        Dim ID As Integer

        If eventSenderChecked Then
            Try
                If FSelskapOpt.Checked Then
                    pbNy.Enabled = True
                    pbSlett.Enabled = True
                    If FSelskapCbo.SelectedIndex <> -1 Then
                        pbEndre.Enabled = True
                        ID = GetItemData(FSelskapCbo, FSelskapCbo.SelectedIndex)
                        SettAdr(ID)
                    Else
                        pbEndre.Enabled = False
                        ID = 0
                        SettAdr(ID)
                    End If
                End If
            Catch ex As Exception
                VisErr(Me, ex, "Kostnadsoverslag, FSelskapOpt_Click")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Re-runs FSelskapOpt's handler so a new company choice shows its address while that option is
    ''' checked.
    ''' </summary>
    Private Sub FSelskapCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next

        If FSelskapCbo.SelectedIndex <> -1 Then
            Call FSelskapOpt_CheckedChanged(FSelskapOpt, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Puts the captions in the active language. On Error Resume Next lets the remaining captions
    ''' still load when one string or control fails. pbEndre and cmdEdit share resource 3879.
    ''' </summary>
    Public Overrides Sub Translate()
        On Error Resume Next
        Me.Text = LoadResString(3871)
        Frame1.Text = LoadResString(3872)
        Label1.Text = LoadResString(3873)
        Label2.Text = LoadResString(3874)
        Label3.Text = LoadResString(3875)
        Label4.Text = LoadResString(13)
        PasOpt.Text = LoadResString(3876)
        TrKontOpt.Text = LoadResString(3877)
        SosKontOpt.Text = LoadResString(3878)
        FSelskapOpt.Text = LoadResString(3893)

        pbNy.Text = LoadResString(14) '"&Ny"
        pbEndre.Text = LoadResString(3879) '"&Endre"
        pbSlett.Text = LoadResString(15) '"&Slett"

        chkJr.Text = LoadResString(3880)
        OKPB.Text = LoadResString(3)
        AvbrytPB.Text = LoadResString(2)

        lblPrintOutHeader.Text = LoadResString(3895) 'Druk overskrift
        lblPrintOutText.Text = LoadResString(3896) 'Kostnadsoverslag er basert på
        lblNotes.Text = LoadResString(3897) 'Merknader
        cmdEdit.Text = LoadResString(3879) '"&Endre"

        cmdGetTexts.Text = LoadResString(5811) 'Hent tekster

    End Sub

End Class
