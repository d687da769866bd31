' Part of the form that edits the refund of a journal line, covering its OK button, its
' price-field handlers and the lookup of a public tariff. HentNoTrRef_ reads one row from
' Trygdetakster into the form's fee fields and shows or hides the tariff through VisNoTrRef. The
' text handlers rerun SettDeb and then SettNoPriser whenever the amount, the DK amount or the
' minutes change. OKPB_Click sets the fee, calls the save routine for the active insurance system,
' writes the record and logs an audit entry. While a save runs, bStartup is True, so changes it
' makes to the controls do not recalculate prices.
Option Strict Off
Option Explicit On

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase


    Private Sub SettTimepriser()

    End Sub



    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKSFU.TextChanged

    End Sub

    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged

    End Sub


    ''' <summary>
    ''' Shows or hides only the minute label and the minute box. The other controls are not touched.
    ''' </summary>
    Private Sub ControlSettings(ByRef bEnabled As Boolean)
        lMin.Visible = bEnabled
        txtMin.Visible = bEnabled
    End Sub

    ''' <summary>
    ''' The count controls appear only when the journal line's code is a rate that uses a count and
    ''' price type 0 is not checked. In that case the hourly-rate option and the minute controls are
    ''' hidden. For example, a counted code with price type 0 unchecked shows cboAntall and hides
    ''' txtMin.
    ''' </summary>
    Private Sub ShowNoOf()
        Dim bShowNoOf As Boolean
        If (RateUsesNoOf(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("kode").Value)))) Then
            bShowNoOf = True
        End If
        If optPriceType(0).Checked = True Then
            bShowNoOf = False
        End If
        If (bShowNoOf = True) Then
            lblAntall.Visible = True
            cboAntall.Visible = True
            optPriceType(0).Visible = False
            lTimetakst.Visible = False
            lblPriceType(0).Visible = False
            lMin.Visible = False
            txtMin.Visible = False
        Else
            lblAntall.Visible = False
            cboAntall.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' ShowNoOf runs first, so the count and hourly controls are settled before the tooth-technique
    ''' fields. Only language setting 1 changes anything here.
    ''' </summary>
    Private Sub ShowToothTechnique()
        ShowNoOf()
        Dim tstKode As Double
        Select Case OpusLang
            Case 1
                tstKode = DataKonv.IkkeNullTall(objJr.rs.Fields("kode"))
                ' Codes 25500 and 27500 leave the tooth-technique fields as they are. Any other
                ' code makes them visible.
                If Not tstKode = 25500 AndAlso Not tstKode = 25500 AndAlso Not tstKode = 27500 Then
                    lblTandTeknik.Visible = True
                    txtTandTeknik.Visible = True
                End If
                ' A checked price type 0 hides the fields again, whatever the code.
                If optPriceType(0).Checked Then
                    lblTandTeknik.Visible = False
                    txtTandTeknik.Visible = False
                End If
        End Select
    End Sub


	''' <summary>
	''' Returns the tariff's RefType, or 0 when the number is empty or matches no row. In both of
	''' those cases VisNoTrRef(False) is called.
	''' </summary>
	Private Function HentNoTrRef_(ByRef sTakstNr As String) As Integer
		
		
		Dim RsTrRef As ADODB.Recordset
		Dim sSQL As String = ""
		Dim retur As Boolean
		Dim iTyp As Integer
		
		If sTakstNr <> "" Then
			
			RsTrRef = New ADODB.Recordset
			RsTrRef.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			
			' Each single quote in the number is doubled so the value stays inside the SQL string
			' literal.
			sSQL = "SELECT * FROM Trygdetakster WHERE Takstnr LIKE '" & sTakstNr.Replace("'", "''") & "'"
			
			RsTrRef.Open(sSQL, AdoCon)
			
			
			If Not RsTrRef.EOF Then 'Oppfylte kriteriene
				
				m_lNoRefTakst = RsTrRef.Fields("TakstNr").Value
				lblRefTakstVerdi.Text = RsTrRef.Fields("TakstNr").Value
				lblRefTakstTekst.Text = DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value)
				ToolTip1.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value))
				m_lNoOffHonL = DataKonv.IkkeNullTall(RsTrRef.Fields("HonLav").Value)
				m_lNoOffHonM = DataKonv.IkkeNullTall(RsTrRef.Fields("Hon").Value)
				m_lNoOffHonH = DataKonv.IkkeNullTall(RsTrRef.Fields("HonHoy").Value)
				m_lNoOffTimeHon = DataKonv.IkkeNullTall(RsTrRef.Fields("HonTime").Value)
				m_lNoOffRef = DataKonv.IkkeNullTall(RsTrRef.Fields("Bel").Value)
				' A missing low or high fee falls back to the middle fee. For example, HonLav 0
				' and Hon 500 give a low fee of 500.
				If m_lNoOffHonL = 0 Then m_lNoOffHonL = m_lNoOffHonM
				If m_lNoOffHonH = 0 Then m_lNoOffHonH = m_lNoOffHonM
				
				retur = True
				VisNoTrRef(retur)
				
				iTyp = CInt(DataKonv.IkkeNullTall(RsTrRef.Fields("RefType").Value))
			Else
				retur = False
				VisNoTrRef(retur)
				
				RsTrRef.Close()
				RsTrRef = Nothing
			End If
			
		Else
			retur = False
			VisNoTrRef(retur)
			
		End If
		Return iTyp
	End Function

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        On Error GoTo ErrHandler

        Dim varMessage As String
        varMessage = "Behandlingstidspunktet du har valg er ikke passert på nåværende tidspunkt. "
        varMessage = varMessage & "Om du fortsetter vil dato og klokkeslett på journallinjen avvike fra behandlingstidspunktet du "
        varMessage = varMessage & "har valgt. Dette kan medføre at refusjonen etterprøves som ikke godkjent ved en etterkontroll. "
        varMessage = varMessage & "For å unngå dette anbefales at du klikker 'Nei' og sørger for at timeavtalens starttidspunkt er "
        varMessage = varMessage & "passert ved enten å flytte timeavtalen i timeboken eller at du venter med å utføre behandlingen." & vbCrLf
        varMessage = varMessage & "Vil du fortsette?"

        ' The question is asked only from insurance system 202001 on, with a coverage chosen past
        ' the first entry, for group "U" and a treatment time later than now. The default button
        ' is No.
        If InsuranceSystem >= 202001 AndAlso IIf(cboDekning.Items.Count >= 0, cboDekning.SelectedIndex, 0) > 0 AndAlso GrpMain = "U" Then
            Dim behTime As Date = CDate(dtpBehDato.Value.Date & " " & cboBehTime.Text)
            If behTime > Now Then
                If MessageBox.Show(varMessage, "Avvikende behandlingstidspunkt", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' A numeric count multiplies the amount. For example, an amount of 250 with a count of 3
        ' stores 750 in Hon.
        If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
            objJr.rs.Fields("Hon").Value = BNum(tBel.Text) * CDbl(cboAntall.Text)
        Else
            objJr.rs.Fields("Hon").Value = BNum(tBel.Text)
        End If

        ' While bStartup is True, the change handlers return at once. The save routines can then
        ' set controls without prices being recalculated.
        bStartup = True

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                Call LagreNorsk()
            Case Norsk.OpusNInsuranceSystem.IS2008
                Call LagreNorsk08()
            Case Norsk.OpusNInsuranceSystem.IS2009
                Call LagreNorsk09()
            Case Norsk.OpusNInsuranceSystem.IS2010
                Call LagreNorsk10()
            Case Norsk.OpusNInsuranceSystem.IS2011
                Call LagreNorsk11()
            Case Norsk.OpusNInsuranceSystem.IS2012
                Call LagreNorsk11()
            Case Norsk.OpusNInsuranceSystem.IS2013
                Call LagreNorsk13()
            Case Norsk.OpusNInsuranceSystem.IS2014
                ' In other edit modes, systems from 2014 on save nothing here and go straight to
                ' the checks below.
                If editMode = _editMode.Undefined Then Call LagreNorsk14()
            Case Is >= 201501
                If editMode = _editMode.Undefined Then Call LagreNorsk15()
        End Select

        bStartup = False

        ' Each save routine above (from 2014 on run only in Undefined mode) warns and stops when a
        ' coverage has no public tariff number. Then nothing is saved: what it wrote is cancelled and
        ' the dialog stays open for the number.
        If cboDekning.SelectedIndex > 0 AndAlso lblRefTakstVerdi.Text = "" AndAlso editMode = _editMode.Undefined Then
            objJr.rs.CancelUpdate()
            Exit Sub
        End If

        ' BehDato is rewritten only when the date or time was changed. The date part of the picker
        ' is joined with the chosen time text.
        If isDirtyDatoTid Then
            Dim foo As Date = dtpBehDato.Value
            objJr.rs.Fields("BehDato").Value = CDate(foo.Date & " " & cboBehTime.Text)
        End If

        objJr.rs.Update()
        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, objJr.rs.Fields("ID").Value, Nothing, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

        ' GLBLong is set to 1 only when the update succeeds. The error path closes the dialog
        ' without setting it.
        GLBLong = 1

        Me.Close()

        Exit Sub
' Any failure shows the error, drops the pending edits of the journal row and closes the dialog.
ErrHandler:
        Call VisErr("frmNoEndreRefusjon.OKPB")
        objJr.rs.CancelUpdate()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The deductible is set first, and then the prices are derived from the amount and the shown
    ''' tariff number.
    ''' </summary>
    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.TextChanged
        Dim lBel As Double
        If bStartup Then Exit Sub
        Call SettDeb()
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        Else
            ' Text that is not a number is replaced by "0" and selected so it can be typed over.
            ' Assigning "0" raises this handler again, and that nested call takes the numeric
            ' branch.
            If tBel.Text <> "" Then
                tBel.Text = "0"
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                tBel.Focus()
                selText(tBel)
            Else
                lBel = 0
                Call SettNoPriser(lBel, "0")
            End If
        End If
    End Sub

    Private Sub txtDKdanmark_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKdanmark.TextChanged
        Dim lBel As Double

        If bStartup Then Exit Sub

        ' The DK amount is cleared if it is not numeric and capped at the amount. For example, 600
        ' typed against an amount of 400 becomes 400.
        If Not IsNumeric(txtDKdanmark.Text) Then
            txtDKdanmark.Text = ""
        ElseIf CDbl(txtDKdanmark.Text) > BNum(tBel.Text) Then
            txtDKdanmark.Text = tBel.Text
        End If

        ' Unless prices are being set in code, the typed DK amount becomes every fee level: low,
        ' middle, high and E. The same recalculation as for the amount then follows.
        If Not bSettPriser Then
            m_lNoOffHonL = BNum(txtDKdanmark.Text)
            m_lNoOffHonM = m_lNoOffHonL
            m_lNoOffHonH = m_lNoOffHonL
            m_lNoOffHonE = m_lNoOffHonL
            Call SettDeb()
            If IsNumeric(tBel.Text) Then
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            Else
                If tBel.Text <> "" Then
                    tBel.Text = "0"
                    lBel = CDbl(tBel.Text)
                    Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    selText(tBel)
                Else
                    lBel = 0
                    Call SettNoPriser(lBel, "0")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change in the minute selection reprices with the current amount, handling text that is not
    ''' a number the same way as tBel_TextChanged.
    ''' </summary>
    Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.SelectedIndexChanged
        Dim lBel As Double

        If bStartup Then Exit Sub

        Call SettDeb()
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        Else
            If tBel.Text <> "" Then
                tBel.Text = "0"
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                tBel.Focus()
                selText(tBel)
            Else
                lBel = 0
                Call SettNoPriser(lBel, "0")
            End If
        End If
    End Sub

End Class
