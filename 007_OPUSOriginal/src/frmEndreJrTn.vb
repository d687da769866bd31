' Lets the user move a dental journal row to another tooth and, where shown, another jaw. On load
' it labels the tooth buttons, fills the jaw list and checks the button for the row's stored
' tooth. Clicking a button updates the shared Tann field and, outside language 4, recomputes the
' jaw. OK writes tooth and jaw back to the current record of objJr.rs, mirroring flag and surface
' bits when the tooth changes quadrant group. It then saves the row, updates SNOMED statistics,
' logs an audit entry and exports the row before closing with GLBLong set to 1.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmEndreJrTn
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Tooth number of the checked button, 11 to 48, or 0 when no tooth is chosen; Load, the button
	''' handler and OK all read and write it.
	''' </summary>
	Dim Tann As Short

	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click

        Me.Close()

	End Sub

	Private Sub frmEndreJrTn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Translate()
        If (UpgradeSupport.OpusLang = 4) Then
            JOURNAL1.FillcboISO3950Sites(cboJaw, True)
            cboJaw.Width = 160
            cboJaw.Enabled = True
        Else
            JOURNAL1.FillJawCbo(cboJaw, True)
        End If
        ' A null Tann column reads as 0, which leaves every button unchecked.
        Tann = CShort(DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value))

        setTenner()

        ' Errors are ignored from here on, so a stored tooth with no matching button leaves
        ' nothing checked instead of failing the load.
        On Error Resume Next
        If Tann > 0 Then
            ' Values above 48 are moved onto the 11 to 48 buttons by subtracting 40, e.g. 55
            ' becomes 15 and 84 becomes 44.
            If Tann > 48 Then
                Tann = Tann - 40
            End If
            rb(Tann).Checked = True
        End If
        SetJaw(Tann)

    End Sub


    Private Sub FillToothPosition()
        Dim x, y As Short
        For x = 1 To 4
            For y = 1 To 8
                cboToothPosition.Items.Add(x * 10 + y)
            Next y
        Next x
    End Sub

    Private Sub SetToothPosition(ByRef sTP As String)

        Dim x As Short
        If sTP <> "" Then
            For x = 0 To cboToothPosition.Items.Count - 1
                If cboToothPosition.Items(x).ToString = sTP Then
                    cboToothPosition.SelectedIndex = x
                End If
            Next
        End If

    End Sub

	''' <summary>
	''' Shows the jaw combo and selects the item whose ItemData equals the jaw, either as stored on
	''' the row (language 4) or as derived from intTooth.
	''' </summary>
	Private Sub SetJaw(ByRef intTooth As Short)
        On Error Resume Next

        Dim x As Short
        Dim intJaw As Short

		If UpgradeSupport.OpusLang = 4 Then
            If IsNumeric(DataKonv.IkkeNull(objJr.rs.Fields("Jaw").Value)) Then
                lblJaw.Visible = True
                cboJaw.Visible = True

                intJaw = objJr.rs.Fields("Jaw").Value

                For x = 0 To cboJaw.Items.Count - 1
                    If VB6.GetItemData(cboJaw, x) = intJaw Then
                        cboJaw.SelectedIndex = x
                        Exit For
                    End If
                Next
            End If

        Else
            ' Outside language 4 the combo appears only when the stored Jaw is 1 or 2, and the jaw
            ' follows the tooth's quadrant: 1, 2, 5, 6 give 1 and 3, 4, 7, 8 give 2, e.g. tooth 36
            ' gives 2.
            Select Case DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value)
                Case 1, 2
                    lblJaw.Visible = True
                    cboJaw.Visible = True

                    Select Case intTooth

                        Case 11 To 28, 51 To 55, 61 To 65
                            intJaw = 1

                        Case 31 To 48, 71 To 75, 81 To 85
                            intJaw = 2

                        ' With no tooth the stored jaw is kept and the user may change it; a tooth
                        ' outside the listed ranges leaves intJaw at 0.
                        Case 0
                            intJaw = CShort(DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value))
                            cboJaw.Enabled = True

                    End Select

                    For x = 0 To cboJaw.Items.Count - 1
                        If VB6.GetItemData(cboJaw, x) = intJaw Then
                            cboJaw.SelectedIndex = x
                            Exit For
                        End If
                    Next
            End Select
        End If

    End Sub


    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        On Error GoTo Feil
        Dim Side As Short
        Dim intToothNum As Short
        Dim bFL1, bFL2 As Boolean

        ' Rows tied to a receipt or invoice are refused before anything is changed.
        If UpgradeSupport.OpusLang = 0 Then
            If UpgradeSupport.objNet.Utg1 <> 4 Then
                If JrLinjeBetalt(objJr.rs.Fields("ID").Value) Then
                    OPUS.UI.General.UserMessage.ShowInformation("Denne linjen tilhører en kvittering/faktura og kan ikke lenger endres.")
                    Exit Sub
                End If
            End If
        End If

        If DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value) > 0 Then
            Side = CShort(objJr.rs.Fields("Tann").Value \ 10)
            ' Side is the quadrant of the tooth stored on the row (46 \ 10 = 4). intToothNum is
            ' the quadrant of the newly chosen button, converted from its caption to a tooth
            ' number. When the stored tooth is 0 or null, Side stays 0 and no mirroring happens.
            intToothNum = CShort((CDbl(GetToothNr(rb(Tann).Text)) \ 10))
        End If

        ' bFL1 is set when the tooth moves between the 1, 2, 5, 6 and the 3, 4, 7, 8 quadrant
        ' groups, e.g. 16 to 46.
        Select Case Side
            Case 1, 2, 5, 6
                If intToothNum = 3 Or intToothNum = 4 Or intToothNum = 7 Or intToothNum = 8 Then
                    bFL1 = True
                End If
            Case 3, 4, 7, 8
                If intToothNum = 1 Or intToothNum = 2 Or intToothNum = 5 Or intToothNum = 6 Then
                    bFL1 = True
                End If
        End Select

        If bFL1 Then
            ' Toggling both swaps them only because they differ; toggling two equal values would
            ' flip both instead of leaving them as they are.
            If objJr.rs.Fields("FL1").Value <> objJr.rs.Fields("FL5").Value = True Then
                objJr.rs.Fields("FL1").Value = Not objJr.rs.Fields("FL1").Value
                objJr.rs.Fields("FL5").Value = Not objJr.rs.Fields("FL5").Value
            End If
            Dim X As Integer = 0

            ' X collects the change that swaps bit 64 with 256 and bit 128 with 512.
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 64) = 64 Then
                X = X - 64 + 256 'Flytt mørk flekk fra rot til buccal
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 128) = 128 Then
                X = X - 128 + 512 'Flytt emalehull fra rot til buccal
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 256) = 256 Then
                X = X - 256 + 64 'Flytt mørk flekk fra buccal til rot
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 512) = 512 Then
                X = X - 512 + 128 'Flytt emalehull fra buccal til rot
            End If

            ' Each set bit is cleared and its partner added, e.g. Surface 66 (64 + 2) gives X =
            ' 192 and 258; with both 64 and 256 set X is 0, so the pair stays set.
            objJr.rs.Fields("Surface").Value = BNum(objJr.rs.Fields("Surface").Value) + X

        End If

        ' bFL2 is set when the tooth moves between the 1, 4, 5, 8 and the 2, 3, 6, 7 groups, e.g.
        ' 16 to 26, which sets bFL2 but not bFL1.
        Select Case Side
            Case 1, 4, 5, 8
                If intToothNum = 2 Or intToothNum = 3 Or intToothNum = 6 Or intToothNum = 7 Then
                    bFL2 = True
                End If
            Case 2, 3, 6, 7
                If intToothNum = 1 Or intToothNum = 4 Or intToothNum = 5 Or intToothNum = 8 Then
                    bFL2 = True
                End If
        End Select
        If bFL2 Then
            If objJr.rs.Fields("FL2").Value <> objJr.rs.Fields("FL4").Value = True Then
                objJr.rs.Fields("FL2").Value = Not objJr.rs.Fields("FL2").Value
                objJr.rs.Fields("FL4").Value = Not objJr.rs.Fields("FL4").Value
            End If
        End If

        ' The stored number comes from the checked button's caption through GetToothNr, not from
        ' Tann itself; with Tann 0 the column is left alone.
        If Tann Then objJr.rs.Fields("Tann").Value = GetToothNr(rb(Tann).Text)

        ' Jaw is written only when a item past index 0 is selected, and outside the language 4
        ' no-tooth case only when the row already has a Jaw value.
        If UpgradeSupport.OpusLang = 4 And (Tann = 0) Then
            If cboJaw.Enabled = True And cboJaw.SelectedIndex > 0 Then
                objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
            End If
        ElseIf Not IsDBNull(objJr.rs.Fields("Jaw").Value) Then
            If cboJaw.SelectedIndex > 0 Then
                objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
            End If
        End If

        ' The row is saved first; the statistics update, audit record and export then use its ID.
        objJr.rs.Update()

		Dim objSnomed As New SnomedCTStat(UpgradeSupport.AdoCon)
		objSnomed.Snomed_UpdateStatFromID(objJr.rs.Fields("ID").Value, True, False)

        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, objJr.rs.Fields("ID").Value, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

		SendModifiedJournalRowToEArchiveFinland()

        ' GLBLong = 1 is set only on success; the error path closes nothing and leaves it
        ' untouched.
        GLBLong = 1
        Me.Close()
        Exit Sub

Feil: VisErr("EndreJrTn")
    End Sub

    ''' <summary>
    ''' Shared handler for all 32 tooth buttons; Option Strict Off lets sender's properties be
    ''' reached late-bound.
    ''' </summary>
    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rb31.CheckedChanged, rb32.CheckedChanged, rb33.CheckedChanged, rb34.CheckedChanged, rb35.CheckedChanged, rb36.CheckedChanged, rb37.CheckedChanged, rb38.CheckedChanged, rb48.CheckedChanged, rb47.CheckedChanged, rb46.CheckedChanged, rb45.CheckedChanged, rb44.CheckedChanged, rb43.CheckedChanged, rb42.CheckedChanged, _
        rb41.CheckedChanged, rb21.CheckedChanged, rb22.CheckedChanged, rb23.CheckedChanged, rb24.CheckedChanged, rb25.CheckedChanged, rb26.CheckedChanged, rb27.CheckedChanged, rb28.CheckedChanged, rb18.CheckedChanged, rb17.CheckedChanged, rb16.CheckedChanged, rb15.CheckedChanged, rb14.CheckedChanged, rb13.CheckedChanged, rb12.CheckedChanged, rb11.CheckedChanged


        If (sender.Checked) Then
            sender.Forecolor = Color.Blue
            sender.BackColor = Color.White
            sender.FlatAppearance.BorderSize = 1

            ' Each button's Tag holds its tooth number.
            Tann = CShort(sender.Tag)
            ' Once a tooth is picked the jaw follows from it, so the user can no longer choose it.
            cboJaw.Enabled = False
            If UpgradeSupport.OpusLang = 4 Then
            Else
                SetJaw(Tann)
            End If
        Else
            sender.Forecolor = Color.Black
            sender.BackColor = Color.Transparent
            sender.FlatAppearance.BorderSize = 1
        End If
    End Sub

    ''' <summary>
    ''' Captions buttons 11 to 18, 21 to 28, 31 to 38 and 41 to 48 from TnLCaption.
    ''' </summary>
    Private Sub setTenner()
        Dim i As Short
        Dim tennlabel As String

        i = 11
        Do While i < 49
            tennlabel = Journal.DefInstance(200, 200).Status1.TnLCaption(i)
            Len(tennlabel)
            rb(i).Text = tennlabel
            ' At 18, 28 and 38 the step is 3 with no further 1, so 18 is followed by 21; every
            ' other number steps by 1, and 48 ends the loop at 49.
            Select Case i
                Case 18
                Case 28
                Case 38
                Case Else
                    GoTo Fortsett
            End Select
            i = i + 3
            Continue Do
Fortsett:
            i = i + 1
        Loop

    End Sub
    ''' <summary>
    ''' Sets the form and control captions from resource strings, ignoring any lookup error.
    ''' </summary>
    Private Sub Translate()

        On Error Resume Next

        Text = LoadResString(3031)
        AvbrytPB.Text = LoadResString(2)
        OKPB.Text = LoadResString(3)
        lblJaw.Text = LoadResString(4128)

    End Sub
End Class
