' Drives a cash reconciliation form. On load it lays the form out per customer code in
' Evlevan.gsKund, limits the to-date, loads the balances with sLaddaVärden and only then attaches
' the payment-type and date handlers. The reset button clears the entered figures and sets the
' payment flags back to their load-time values. The save button acts only for the "NO" customer
' code: it checks a zero count and an uncommented difference before calling AvstemmingNO. bDirty
' links the two buttons, since reset clears it and save reads it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Kassa.OpusKassaTranslator
Imports OPUS.Global
Imports OPUS.Main
Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
	Inherits OPUS.UI.General.frmBase

    Public WithEvents Label4 As System.Windows.Forms.Label

#Region "Windows Form Designer generated code "
#End Region
	''' <summary>
	''' Sets every payment-type flag back to True as on load and sets bAvbryt. The outgoing balance
	''' is restored to the holding, matching a zero count and zero difference. If optKontant was not
	''' already checked, checking it raises its CheckedChanged handler. The counted field gets focus
	''' with its text selected so it can be retyped at once.
	''' </summary>
	Private Sub cmdAvbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAvbryt.Click
		'Någon betalning har registreras och tillhörande värden raderas/nollställs (kassadifferens etc.)
		bKontant = True
		bCashkort = True
		bBetalkort = True
		bPostgiro = True
		bBankgiro = True
		bAvbryt = True
		txtDifferens.Text = VB6.Format(0, "#0.00")
		lblComment.Visible = False
		txtComment.Text = ""
		txtComment.Visible = False
		lblMaxNumOfChar.Visible = False
		txtInbetCentralt.Text = VB6.Format(0, "#0.00")
		txtOpptaltKasse.Text = VB6.Format(0, "#0.00")
		txtInbetCentralt.Text = VB6.Format(0, "#0.00")
		txtUtgåendeSaldo.Text = txtBehållning.Text
		optKontant.Checked = True
		txtOpptaltKasse.SelectionStart = 0
		txtOpptaltKasse.SelectionLength = Len(txtOpptaltKasse.Text)
		txtOpptaltKasse.Focus()

		' With bDirty False and a zero count, the next save asks whether the whole cash amount is
		' being settled.
		bDirty = False
	End Sub
	''' <summary>
	''' Disables the button for the duration so it cannot be clicked again mid-save; each exit path
	''' re-enables it. Customer codes other than "NO" return without saving.
	''' </summary>
	Private Sub cmdSparaSkriv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSparaSkriv.Click

		On Error GoTo ErrorHandler
        cmdSparaSkriv.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		If Evlevan.gsKund = "NO" Then

            'Kontroll ifall Kassa summan är 0
            If bDirty = False And txtOpptaltKasse.Text = 0 Then
                Dim custMsg As String
                Dim retvalMsgBoxChoice As Short

                'Summa = 0, gör du avstämning eller slutrapport
                custMsg = Evlevan.LoadResString("Avstämning_Message_AggregateCash")
                retvalMsgBoxChoice = MsgBox(custMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1, "KassaDagbok")
                If retvalMsgBoxChoice = MsgBoxResult.Ok Then
                    ' Treats the entire holding as the difference, e.g. a holding of 1250,50 gives
                    ' a difference of -1250,50. A nonzero difference shows the comment fields, so
                    ' the comment check below will require text.
                    txtDifferens.Text = CDbl(txtBehållning.Text) * -1
                    If CDbl(txtDifferens.Text) = 0 Then
                    Else
                        lblComment.Visible = True
                        txtComment.Visible = True
                        lblMaxNumOfChar.Visible = True
                    End If
                    txtUtgåendeSaldo.Text = "0,00"
                    'Avbrytning av rutin = "får" man att göra istället en slutrapport
                Else
                    ' Cancel leaves the count unchanged and returns focus to it without saving.
                    txtOpptaltKasse.Focus()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    cmdSparaSkriv.Enabled = True
                    Exit Sub
                End If
            End If

            'Kontroll ifall man har en diff utan att ha kommenterat den
            If CDbl(txtDifferens.Text) = 0 Then 'Ignorera
            Else
                If Len(txtComment.Text.Trim) = 0 Then
                    MsgBox(Evlevan.LoadResString("Avstämning_Error_CommentOnDiff"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "KassaDagbok")
                    txtComment.Focus()
                    cmdSparaSkriv.Enabled = True
                    Exit Sub
                End If
            End If
            AvstemmingNO()

		    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            cmdSparaSkriv.Enabled = True
            Exit Sub

        End If
        cmdSparaSkriv.Enabled = True

        Exit Sub

' Reports any runtime error from the routine as its number and description, with the title taken
' from resource 125.
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox((Str(Err.Number) & " " & Err.Description), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Evlevan.LoadResString(125))
        cmdSparaSkriv.Enabled = True

	End Sub
	Private Sub cmdStäng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStäng.Click
		Me.Close()
	End Sub
	Private Sub frmAvstämning_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Focus errors while activating are ignored; only the "HLL" and "NO" codes move focus to
        ' the count.
        On Error Resume Next

        If Evlevan.gsKund = "HLL" Or Evlevan.gsKund = "NO" Then
            txtOpptaltKasse.Focus()
        End If
    End Sub
	Private Sub frmAvstämning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        bDirty = False

        ' Runs before the per-customer label assignments below, so those texts replace whatever
        ' Translate set for the same labels.
        Translate()

        ' The comment length is capped at 27 characters for economy type 4 in the Kassa
        ' application, and at 50 otherwise.
        If OpusGlobal.Instance.App.EconomyType = 4 And OpusGlobal.Instance.App.MajorType = MajorApplicationType.Kassa Then
            txtComment.MaxLength = 27
        Else
            txtComment.MaxLength = 50
        End If

        Select Case Evlevan.gsKund
            Case "HLL"
                lblCostCenter.Text = Evlevan.LoadResString(135)
                lblInbetCentralt.Text = Evlevan.LoadResString(136)

                txtCostCenter.Left = VB6.TwipsToPixelsX(1020)
                cmdSpara.Visible = False
                cmdSparaSkriv.Text = "&Spara"

            Case "NO"

                ' For the LANVIVIO economy type, the Evlevan payment label is disabled and the
                ' central-payment label gets resource 1362.
                If Evlevan.economyType = Evlevan.EconomyTypeEnum.economyLANVIVIO Then
                    lblInbetEvlevan.Enabled = False
                    lblInbetCentralt.Text = Evlevan.LoadResString(1362)
                End If
                lblCostCenter.Text = Evlevan.LoadResString(135)
                lblUtfortAv.Visible = True
                txtUtfortAv.Visible = True

                cmdSpara.Visible = False


                ' The card and giro options are repositioned and disabled, then the whole payment
                ' frame is hidden, leaving cash as the only payment type.
                optCashkort.Visible = False
                optPostgiro.Left = VB6.TwipsToPixelsX(2940)
                optBankgiro.Left = VB6.TwipsToPixelsX(4290)

                fraBetalsätt.Width = VB6.TwipsToPixelsX(5415)

                optBankgiro.Enabled = False
                optBetalkort.Enabled = False
                optPostgiro.Enabled = False
                fraBetalsätt.Visible = False


                ' Dates earlier than the one Evlevan.GetSenasteAvstDatum returns cannot be chosen.
                SSDateComboTom.MinDate = Evlevan.GetSenasteAvstDatum

                ' Outside economy type 4, the other-income and change rows are hidden, and
                ' ReSizeForm then rearranges the remaining controls under the same condition.
                If Not OpusGlobal.Instance.App.EconomyType = 4 Then

                    txtOvriga.Visible = False

                    lblOtherIncome.Visible = False
                    lblChange.Visible = False
                    txtChange.Visible = False
                    Label4.Visible = False

                End If

                ReSizeForm()

            ' "PTJC" and "PTJL" receive identical labels and cost-center position.
            Case "PTJC"
                lblCostCenter.Text = Evlevan.LoadResString(137)
                lblKassadiff.Text = Evlevan.LoadResString(127)
                lblInbetCentralt.Text = Evlevan.LoadResString(126)
                txtCostCenter.Left = VB6.TwipsToPixelsX(1560)
            Case "PTJL"
                lblCostCenter.Text = Evlevan.LoadResString(137)
                lblKassadiff.Text = Evlevan.LoadResString(127)
                lblInbetCentralt.Text = Evlevan.LoadResString(126)
                txtCostCenter.Left = VB6.TwipsToPixelsX(1560)
            ' Unknown customer codes show no cost-center label.
            Case Else
                lblCostCenter.Text = ""
                txtCostCenter.Left = VB6.TwipsToPixelsX(1020)
        End Select

        txtName.Text = Evlevan.gsName
        txtCostCenter.Text = Evlevan.gsCostCenter

        '-- Put today as default in date field
        SSDateComboTom.MaxDate = Now
        SSDateComboTom.Value = Date.Today
        sTomDatum = SSDateComboTom.Text

		'-- make kontant checked
		bKontant = True
		bCashkort = True
		bBetalkort = True
		bPostgiro = True
		bBankgiro = True




        ' Values are loaded while no change handlers are attached, so setting up the fields does
        ' not trigger reloads.
        sLaddaVärden()

        Loaded = True
        ' The payment-type buttons and the to-date reload the values from here on (their handlers stand in frmAvstamning.SaldoAndHandlers.vb);
        ' joined once loaded, as the designer's own defaults (optKontant, the date) would load them before the layout is set.
        AddHandler optKontant.CheckedChanged, AddressOf optKontant_CheckedChanged
        AddHandler optCashkort.CheckedChanged, AddressOf optCashkort_CheckedChanged
        AddHandler optBetalkort.CheckedChanged, AddressOf optBetalkort_CheckedChanged
        AddHandler optPostgiro.CheckedChanged, AddressOf optPostgiro_CheckedChanged
        AddHandler optBankgiro.CheckedChanged, AddressOf optBankgiro_CheckedChanged
        AddHandler SSDateComboTom.ValueChanged, AddressOf SSDateComboTom_Change
        AddHandler SSDateComboTom.Leave, AddressOf SSDateComboTom_Leave

    End Sub

    ''' <summary>
    ''' Called only for the "NO" code. Outside economy type 4, it places the remaining controls at
    ''' fixed pixel coordinates and resizes the form to 680 by 580. With type 4 the designer layout
    ''' stays as it is.
    ''' </summary>
    Private Sub ReSizeForm()

        If Not OpusGlobal.Instance.App.EconomyType = 4 Then
            lblUtbetEvlevan.Location = New System.Drawing.Point(172, 162)
            txtUtbetEko.Location = New System.Drawing.Point(340, 159)
            Label2.Location = New System.Drawing.Point(174, 190)
            lblUtgående.Location = New System.Drawing.Point(172, 200)
            txtBehållning.Location = New System.Drawing.Point(342, 197)
            Label5.Location = New System.Drawing.Point(331, 200)
            lblOpptaltKasse.Location = New System.Drawing.Point(174, 226)
            txtOpptaltKasse.Location = New System.Drawing.Point(342, 223)
            lblKassadiff.Location = New System.Drawing.Point(174, 252)
            txtDifferens.Location = New System.Drawing.Point(342, 249)
            lblInbetCentralt.Location = New System.Drawing.Point(172, 278)
            txtInbetCentralt.Location = New System.Drawing.Point(342, 275)
            Label3.Location = New System.Drawing.Point(172, 300)
            lblUtgåendeSaldo.Location = New System.Drawing.Point(173, 316)
            txtUtgåendeSaldo.Location = New System.Drawing.Point(342, 313)
            Label6.Location = New System.Drawing.Point(329, 326)
            lblUtfortAv.Location = New System.Drawing.Point(172, 342)
            txtUtfortAv.Location = New System.Drawing.Point(342, 339)
            Label1.Size = New System.Drawing.Size(332, 335)
            lblComment.Location = New System.Drawing.Point(149, 380)
            txtComment.Location = New System.Drawing.Point(340, 380)
            lblMaxNumOfChar.Location = New System.Drawing.Point(149, 400)

            Me.Size = New System.Drawing.Size(680, 580)

        End If
    End Sub


End Class
End Namespace
