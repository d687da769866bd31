' Partial form code for an agreement with a repayment plan. Stopp checks the plan inputs before
' anything is built: the first failure shows a warning and returns -1, and a full pass returns 0.
' Translate loads the captions from resource strings. The instalment grid dgvTermins is bound to
' ds.Tables(0). AddRowToDS fills that table in memory, and SaveTermins writes it to
' kjoBehAvtaleTermin. CheckTermins compares the stored instalment count with AntAvdragT, calls
' SettGrid2 when more rows are stored, and can rebind the grid.
Imports C1.Win.C1TrueDBGrid
Imports System.globalization
Imports ADODB
Imports OPUS.UI.General

Partial Friend Class frm_KjOrtBehAvtale
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Designer-created labels; Translate assigns their text from resource strings.
	''' </summary>
	Public WithEvents Label15 As OPUS.UI.General.OpusLabel
	Public WithEvents TRegning As OPUS.UI.General.OpusLabel
	Public WithEvents Label1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label2 As OPUS.UI.General.OpusLabel
	Public WithEvents Label3 As OPUS.UI.General.OpusLabel
	Public WithEvents Label4 As OPUS.UI.General.OpusLabel
	Public WithEvents Label5 As OPUS.UI.General.OpusLabel
	Public WithEvents Label6 As OPUS.UI.General.OpusLabel
	Public WithEvents Label7 As OPUS.UI.General.OpusLabel
	Public WithEvents fraAvtale As OPUS.UI.General.OpusGroupBox
	Public WithEvents Label18 As OPUS.UI.General.OpusLabel
	Public WithEvents Label9 As OPUS.UI.General.OpusLabel
	Public WithEvents Label10 As OPUS.UI.General.OpusLabel
	Public WithEvents Label11 As OPUS.UI.General.OpusLabel
	Public WithEvents Label12 As OPUS.UI.General.OpusLabel
	Public WithEvents Label13 As OPUS.UI.General.OpusLabel
	Public WithEvents Label14 As OPUS.UI.General.OpusLabel
	Public WithEvents Label16 As OPUS.UI.General.OpusLabel
	Public WithEvents Label17 As OPUS.UI.General.OpusLabel
	Public WithEvents fraPlan As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton

	''' <summary>
	''' Column positions 0 to 6 of the first grid layout.
	''' </summary>
	Private Enum Cols1 As Integer
		colNr = 0
		colID = 1
		colDato = 2
		colTekst = 3
		colHon = 4
		colBID = 5
		colOffHon = 6
	End Enum

	''' <summary>
	''' Column positions of the plan layout; numbering starts at 1, so position 0 has no name here.
	''' </summary>
	Private Enum Cols2 As Integer
		colTermin = 1
		colForfall = 2
		colStartsaldo = 3
		colAvdragText = 4
		colRenter = 5
		colTermingebyr = 6
		colTerminbelop = 7
		colSluttsaldo = 8
		colAvdragAmount = 9
	End Enum

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, so only one warning shows per
    ''' call. The last check divides by the rounded frequency, and it is reached only after that
    ''' frequency has been shown to be at least 1, which rules out division by zero.
    ''' </summary>
    Private Function Stopp() As Short

        Stopp = 0

        If IsDate(cboFDato.Value) = False Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5996) & "'")
            Stopp = -1
            Exit Function
        End If

        If RentesatsT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5991) & "'")
            Stopp = -1
            Exit Function
        Else
            If Not IsNumeric(RentesatsT.Text) Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5991) & "'")
                Stopp = -1
                Exit Function
            End If

            ' The rate is rounded to a whole number before the range checks.
            If Math.Round(CDbl(RentesatsT.Text)) < 0 Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5991) & "' " & LoadResString(6025) & " 0")
                Stopp = -1
                Exit Function
            End If

            ' Rounding uses .NET Math.Round, which rounds halves to even. So 1000.4 and 1000.5
            ' both become 1000 and pass, while 1000.6 becomes 1001 and fails; likewise -0.4
            ' becomes 0 and passes the lower bound.
            If Math.Round(CDbl(RentesatsT.Text)) > 1000 Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5991) & "' " & LoadResString(6026) & " 1000 !")
                Stopp = -1
                Exit Function
            End If
        End If

        If TermingebyrT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5992) & "'")
            Stopp = -1
            Exit Function
        Else
            If Not IsNumeric(TermingebyrT.Text) Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5992) & "'")
                Stopp = -1
                Exit Function
            End If

            ' The fee is compared unrounded, so any negative value, even -0.01, is rejected.
            If CDbl(TermingebyrT.Text) < 0 Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5992) & "' " & LoadResString(6025) & " 0")
                Stopp = -1
                Exit Function
            End If
        End If

        If AntAvdragT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5993) & "'")
            Stopp = -1
            Exit Function
        Else
            If Not IsNumeric(AntAvdragT.Text) Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5993) & "'")
                Stopp = -1
                Exit Function
            End If

            ' At least two instalments are required after rounding; 1.5 rounds to 2 and passes,
            ' while 1.4 rounds to 1 and fails.
            If Math.Round(CDbl(AntAvdragT.Text)) < 2 Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5993) & "' " & LoadResString(6025) & " 2")
                Stopp = -1
                Exit Function
            End If
        End If

        If AvdrHyppighetT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5994) & "'")
            Stopp = -1
            Exit Function
        Else
            If Not IsNumeric(AvdrHyppighetT.Text) Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5994) & "'")
                Stopp = -1
                Exit Function
            End If

            If Math.Round(CDbl(AvdrHyppighetT.Text)) < 1 Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5994) & "' " & LoadResString(6025) & " 1")
                Stopp = -1
                Exit Function
            End If
        End If

        If MndForfDatoT.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5995) & "'")
            Stopp = -1
            Exit Function
        Else
            If Not IsNumeric(MndForfDatoT.Text) Then
                UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6024) & " '" & LoadResString(5995) & "'")
                Stopp = -1
                Exit Function
            Else
                ' The due day of the month must round into 1 to 28, a day that every month has.
                If Math.Round(CDbl(MndForfDatoT.Text)) < 1 Or Math.Round(CDbl(MndForfDatoT.Text)) > 28 Then
                    UserMessage.ShowWarning(Me, LoadResString(6023) & " '" & LoadResString(5995) & "' " & LoadResString(6028) & " 1 " & LoadResString(6027) & " 28")
                    Stopp = -1
                    Exit Function
                End If
            End If
        End If

        ' The rounded frequency must divide 12 exactly. For example, 3 gives 12/3 = 4 and passes,
        ' 5 gives 2.4 and fails, and 24 gives 0.5 (Int gives 0) and fails; only 1, 2, 3, 4, 6 and
        ' 12 pass. Focus returns to the frequency box for correction.
        If Int(12 / Math.Round(CDbl(AvdrHyppighetT.Text))) <> 12 / Math.Round(CDbl(AvdrHyppighetT.Text)) Then
            UserMessage.ShowWarning(Me, LoadResString(6023) & " " & LoadResString(6030))
            Stopp = -1
            AvdrHyppighetT.Focus()
            Exit Function
        End If
    End Function

	Private Sub Translate()

		' A caption assignment that raises an error is skipped and the rest still run.
		On Error Resume Next

		'Avtale
		fraAvtale.Text = LoadResString(7807)
		Me.Text = LoadResString(5971)
		chkTermin1.Text = LoadResString(5972)
		optBeløp.Item(1).Text = LoadResString(5973)
		optBeløp.Item(0).Text = LoadResString(5974)
		chkBetplan.Text = LoadResString(5975)
		chkFaktura.Text = LoadResString(5976)
		cmdHentTekst.Text = LoadResString(5977)
		cmdOK.Text = LoadResString(6032)
		cmdClose.Text = LoadResString(2)
		cmdSave.Text = LoadResString(6031)

		Label18.Text = LoadResString(7808)

		Label17.Text = LoadResString(5979)
		Label16.Text = LoadResString(6016) & " 1"
		fraPlan.Text = LoadResString(5981)
        ' The currency text comes from Utils rather than from a resource string.
        Label7.Text = LoadResString(5982) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound)
        Label6.Text = LoadResString(5983)
		Label5.Text = LoadResString(5984)
		Label4.Text = LoadResString(5985)
		Label3.Text = LoadResString(5986)
		Label2.Text = LoadResString(5987)
		Label1.Text = LoadResString(5988)
		TRegning.Text = LoadResString(5989)
		Label15.Text = LoadResString(5990)
		Label14.Text = LoadResString(5991)
		Label13.Text = LoadResString(5992)
		Label12.Text = LoadResString(5993)
		Label11.Text = LoadResString(5994)
		Label10.Text = LoadResString(5995)
		Label9.Text = LoadResString(5996)
		cmdPrintTexts.Text = LoadResString(2645)
		cmdPrint.Text = LoadResString(6059)
        chkSSN.Text = "Pers nr på faktura"
        cmdKunAvtale.Text = LoadResString(5969)
    End Sub

    ''' <summary>
    ''' Runs on every text change, so any text that is not numeric is wiped at once. Clearing to ""
    ''' raises the event once more; empty text is not numeric, so the box is set to "" again, which
    ''' changes nothing and ends the loop.
    ''' </summary>
    Private Sub tStonadTidligere_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tStonadTidligere.TextChanged
        If Not IsNumeric(tStonadTidligere.Text) Then
            tStonadTidligere.Text = ""
        End If
    End Sub
    Private Sub tTilleggBelop_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tTilleggBelop.TextChanged
        If Not IsNumeric(tTilleggBelop.Text) Then
            tTilleggBelop.Text = ""
        End If
    End Sub
    Private Sub tTilsagnBelop_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tTilsagnBelop.TextChanged
        If Not IsNumeric(tTilsagnBelop.Text) Then
            tTilsagnBelop.Text = ""
        End If
    End Sub
    Private Sub PrintSpes()
        ' The report receives the grid caption as its effective-rate text and opens in preview
        ' mode.
        Dim rpt As New rptKjOrtSpes()
        rpt.strEffRente = TDBGrid.Caption
        PrintUI.PrintReport(rpt, PrintType.OpusReportPreview)
    End Sub

    Private Sub cboTilsagnDato_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTilsagnDato.Leave
    End Sub
    ''' <summary>
    ''' HentFaktLinjer is called first, so the result reflects jLinjer after that call: True only
    ''' when jLinjer is Nothing.
    ''' </summary>
    Friend Function CheckjLinjer() As Boolean
        Dim ret As Boolean = False
        HentFaktLinjer()
        If jLinjer Is Nothing Then
            ret = True
        End If
        Return ret
    End Function
	''' <summary>
	''' Looks up columns by name, so it must run after dgvTermins is bound to a table that has Id,
	''' TerminId, Date and Amount columns; CheckTermins calls it right after setting DataSource. The
	''' Id column is hidden.
	''' </summary>
	Private Sub IniDgvTermins()
        dgvTermins.Columns("Id").Visible = False
        dgvTermins.Columns("TerminId").HeaderText = LoadResString(6016) 'Termin
        dgvTermins.Columns("Date").HeaderText = LoadResString(1144) 'Forfall
        dgvTermins.Columns("Amount").HeaderText = LoadResString(1152)  ' Terminbeløp 
        dgvTermins.Columns("TerminId").Width = 45
        dgvTermins.Columns("Date").Width = 70
        dgvTermins.Columns("Amount").Width = 60
    End Sub
    ''' <summary>
    ''' Appends to the in-memory table only; nothing reaches the database until SaveTermins runs.
    ''' </summary>
    Private Sub AddRowToDS(ByVal j As Integer, ByVal p2 As Object, ByVal p3 As Object)
        Dim dr As DataRow = ds.Tables(0).NewRow()
        dr("TerminID") = j
        dr("Date") = p2
        dr("Amount") = p3
        ds.Tables(0).Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Replaces the stored plan: every termin row for this agreement ID is deleted, then each row
    ''' of ds.Tables(0) is inserted. The database therefore ends up matching the table, and an empty
    ''' table leaves no rows.
    ''' </summary>
    Private Sub SaveTermins()
        AdoCon.Execute("DELETE FROM kjoBehAvtaleTermin WHERE kjoBehAvtale_ID = " & ID)
        Dim cmd As ADODB.Command
        ' A new parameterised command is built for each row, so parameters never pile up across
        ' rows. Each field goes through CInt, CDate or CDbl, so every row needs convertible values
        ' in TerminID, Date and Amount.
        For Each sdr As DataRow In ds.Tables(0).Rows
            cmd = New ADODB.Command
            cmd.ActiveConnection = AdoCon
            cmd.CommandText = "INSERT INTO kjoBehAvtaleTermin (kjoBehAvtale_ID, TerminID, Date, Amount) VALUES (?,?,?,?)"
            cmd.Parameters.Append(cmd.CreateParameter("kjoBehAvtale_ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , ID))
            cmd.Parameters.Append(cmd.CreateParameter("TerminID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , CInt(sdr("TerminID"))))
            ' Only the date part is stored; any time of day is dropped.
            cmd.Parameters.Append(cmd.CreateParameter("Date", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , CDate(sdr("Date")).Date))
            cmd.Parameters.Append(cmd.CreateParameter("Amount", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(sdr("Amount"))))
            cmd.Execute()
        Next sdr
    End Sub

    ''' <summary>
    ''' Compares the stored instalment count for this agreement with the count typed in AntAvdragT,
    ''' then optionally rebinds the grid.
    ''' </summary>
    Private Sub CheckTermins(ByVal _updategrid As Boolean)
        Dim rs As ADODB.Recordset
        Dim bRetBool As Boolean = False
        ' bDisable is set to False while the check runs and, if it was True on entry, set back to
        ' True at the end.
        If bDisable = True Then
            bRetBool = True
            bDisable = Not bDisable
        End If
        rs = New ADODB.Recordset
        ' Because of GROUP BY with HAVING on the agreement ID, an agreement with no stored termins
        ' returns no row (EOF) instead of a count of 0.
        rs.Open("SELECT COUNT(ID) AS Id2 FROM kjoBehAvtaleTermin GROUP BY kjoBehAvtale_ID HAVING (kjoBehAvtale_ID = " & ID & ")", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            If BNum(AntAvdragT.Text) > 0 Then

                ' SettGrid2 runs only when more rows are stored than entered. For example, 12
                ' stored against 10 entered calls it, while 10 stored against 12 entered does
                ' nothing, and so does a field whose BNum value is 0 or less.
                If BNum(rs.Fields("Id2").Value) > BNum(AntAvdragT.Text) Then

                    SettGrid2()

                End If

            End If
        End If
        rs.Close()
        If bRetBool = True Then bDisable = Not bDisable
        ' Passing True rebinds the grid to ds.Tables(0) and reapplies the column setup, which must
        ' follow the binding.
        If _updategrid = True Then
            dgvTermins.DataSource = ds.Tables(0)
            IniDgvTermins()
        End If
    End Sub
End Class
