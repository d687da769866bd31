Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Journal.Treatment

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Public Variables"
#End Region

    Private Sub optPriceType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPriceType0.CheckedChanged, _
    optPriceType1.CheckedChanged, _
    optPriceType2.CheckedChanged, _
    optPriceType3.CheckedChanged, _
    optPriceType4.CheckedChanged
        ' Tag holds the price type index 0-4. Index 0 is hourly pricing and 1-4 are fixed prices.
        If eventSender.Checked Then
            Dim Index As Short = CShort(eventSender.Tag)
            Dim price As String = ""
            Dim minutes As String = ""
            Select Case Index
                Case 0
                    price = ""
                    ' Hourly pricing starts with 30 minutes, which is written to txtMin at the end
                    ' of this handler.
                    minutes = "30"
                    pbTimetakster.Visible = True

                    Select Case OpusLang
                        Case 0
                            lstHon.Visible = True
                        Case 2
                            cboTimeDeb.Visible = True
                        Case Else
                            lstHon.Visible = True
                    End Select
                    lTimetakst.Visible = True
                    lMin.Visible = True
                    txtMin.Visible = True

                    ShowToothTechnique()

                    SettTimepriser()
                    SettDeb()
                Case 1 To 4
                    minutes = ""
                    pbTimetakster.Visible = False
                    lstHon.Visible = False
                    cboTimeDeb.Visible = False
                    lTimetakst.Visible = False
                    lMin.Visible = False
                    txtMin.Visible = False
                    Dim Puy As String
                    Puy = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text
                    ' A blank, a single space or "0" in the price label counts as no price, so
                    ' tBel stays empty.
                    If Puy = "" OrElse Puy = " " OrElse Puy = "0" Then
                        price = ""
                    Else
                        price = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text
                    End If
                    ShowToothTechnique()
            End Select
            ' Setting tBel raises tBel_TextChanged before the country-specific recalculation below
            ' runs.
            tBel.Text = price
            ' bFormLoaded keeps these recalculations from running while the form is still loading.
            If OpusLang = 1 And bFormLoaded = True Then
                Call UpdateSio10T()
            End If

            If OpusLang = 0 And bFormLoaded = True Then
                Call SettNoNavPriser()
            ElseIf OpusLang = 4 And bFormLoaded = True Then
                Dim BelCy As Double
                If IsNumeric(tBel.Text) Then
                    BelCy = CDbl(tBel.Text)
                    Call SettIsPriser(BelCy)
                Else
                    ' Non-numeric fee text is replaced by 0 and selected so the user can retype
                    ' it. Empty text is priced as 0 without touching the field.
                    If tBel.Text <> "" Then
                        tBel.Text = CStr(0)
                        BelCy = CDbl(tBel.Text)
                        Call SettIsPriser(BelCy)
                        tBel.Focus()

                        selText(tBel)
                    Else
                        BelCy = 0
                        Call SettIsPriser(BelCy)
                    End If
                End If
            End If

            txtMin.Text = minutes
            ShowInvoiced()
        End If
    End Sub

    Private Sub pbForhåndslagre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbForhåndslagre.Click
        Dim rs As Recordset
        Dim sKortTekst As String
        If tTekst.Text <> "" Then
            rs = New Recordset
            ' ID = -1 returns no rows. The recordset is only opened to append a new predefined
            ' text.
            rs.Open("Select Kode,Grp,RID,ICD10,TVR99,UtskTekst,Tekst,BID from JrPreDef where ID = -1", AdoCon, _
            CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("kode").Value = GrpCode
            ' Group letters map to Grp as F=1, D=2, T=3, P/U=4. Any other letter leaves Grp unset.
            Select Case GrpMain
                Case "P", "U"
                    rs.Fields("Grp").Value = 4
                Case "T"
                    rs.Fields("Grp").Value = 3
                Case "D"
                    rs.Fields("Grp").Value = 2
                    If TakstVerdiL.Text <> "" Then
                        rs.Fields("ICD10").Value = TakstVerdiL.Text
                    End If
                Case "F"
                    rs.Fields("Grp").Value = 1
            End Select
            If OpusLang = 1 Then
                rs.Fields("TVR99").Value = (chkTVR99.CheckState)
            End If
            sKortTekst = txtUtskTekst.Text
            ' The print text is cut to at most 300 characters before saving.
            If Len(sKortTekst) > 300 Then
                sKortTekst = Microsoft.VisualBasic.Left(sKortTekst, 300)
            End If
            rs.Fields("UtskTekst").Value = DataKonv.TilNull(sKortTekst, "")
            rs.Fields("Tekst").Value = tTekst.Text
            rs.Fields("BID").Value = 0
            ' RID is filled with pubCID only when GlbSuperBin is set.
            If GlbSuperBin = True Then
                rs.Fields("RID").Value = pubCID
            End If
            rs.Update()
            rs.Close()
            rs = Nothing
        Else
            ' Nothing is saved without record text.
            UserMessage.ShowError(Me, LoadResString(3226))
            Exit Sub
        End If
    End Sub

    Private Sub pbRegbilde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbRegbilde.Click
        Dim Epicrisis As frmEpicrisis
        ' Errors from the dialogs below are ignored and execution carries on.
        On Error Resume Next

        ' The dialogs signal that the line should be saved by setting GLBLong above 0, so it is
        ' cleared first.
        GLBLong = 0
        Select Case GrpCode
            Case 22803, 22806
                Epicrisis = New frmEpicrisis
                Epicrisis.screenLeft = Left
                Epicrisis.screenTop = Top
                If GrpCode = 22803 Then
                    Epicrisis.oKode = CStr(22803)
                Else
                    Epicrisis.oKode = CStr(22806)
                End If
                Epicrisis.ShowDialog()
                Epicrisis = Nothing
                If GLBLong > 0 Then
                    Lagre(0)
                End If
                Close()
            Case 27000
                OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Periodontic chart - show", "pbRegbilde_Click")
                If StartPerio(False, 0, Me) = True Then
                    Close()
                End If
            Case 22100 'Henvisning
                ' Cleared so text left from an earlier dialog is not copied into the record.
                GLBString = ""
                Dim HenvNyForm As New HenvNy
                HenvNyForm.ShowDialog()
                HenvNyForm = Nothing
                If GLBString <> "" Then
                    tTekst.Text = GLBString
                End If
                ' The line is confirmed even when the dialog returned no text.
                OKPB_Click(OKPB, New System.EventArgs())
            Case 32100 'Tekniker
                GLBString = ""
                Dim TeknikerBestill As New frm_Tekniker
                TeknikerBestill.ShowDialog()
                If Len(GLBString) > 0 Then
                    tTekst.Text = GLBString
                End If
                OKPB_Click(OKPB, New System.EventArgs())
            Case 12200 'Kjeveortopedi
                frm_KjeveOrt.DefInstance.kode = GrpCode
                frm_KjeveOrt.DefInstance.oID = 2
                frm_KjeveOrt.DefInstance.ShowDialog()
                frm_KjeveOrt.DefInstance = Nothing
                If GLBLong > 0 Then
                    Lagre(0)
                End If
                Close()
            Case 29210
                ' Each code passes its own fixed second argument: 29210-29250 use 0-4 and 29270
                ' uses 6.
                StartKjeveOrt(GrpCode, 0)
            Case 29220
                StartKjeveOrt(GrpCode, 1)
            Case 29230
                StartKjeveOrt(GrpCode, 2)
            Case 29240
                StartKjeveOrt(GrpCode, 3)
            Case 29250
                StartKjeveOrt(GrpCode, 4)
            Case 29270
                StartKjeveOrt(GrpCode, 6)
            Case 29399 ' Anestesi brev
                GLBString = ""

                Dim HenvNyForm As New HenvNy
                HenvNyForm.ExBrev = True
                HenvNyForm.oKode = GrpCode
                HenvNyForm.ShowDialog()
                HenvNyForm = Nothing

                If GLBString <> "" Then
                    tTekst.Text = GLBString
                End If

                OKPB_Click(OKPB, New System.EventArgs())
            ' 29260 has no action here.
            Case 29260
        End Select
    End Sub

    Private Sub pbTimetakster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTimetakster.Click
        Try

            If GrpMain = "D" Then
                ' Both globals are cleared before and after the diagnosis dialog, so no other
                ' reader sees stale values. A diagnosis is only taken when it returns both text
                ' and value.
                GLBString = ""
                GLBString2 = ""
                Dim DiagnoseList As New frm_VelgDiagnose
                DiagnoseList.FormType = DiagnoseListType.NORRADOR
                DiagnoseList.ShowDialog()
                If GLBString <> "" And GLBString2 <> "" Then
                    tTekst.Text = GLBString
                    TakstVerdiL.Text = GLBString2
                End If
                GLBString = ""
                GLBString2 = ""
                Exit Sub
            End If

            Dim frmOne As New frmTimepriser

            frmOne.ShowDialog()
            ' Reloads the hourly rates, which may have been changed in the dialog.
            SettTimepriser()
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.pbTimetakster_Click")
        End Try
    End Sub

    Private Sub pbVisForhåndslagring_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbVisForhåndslagring.Click
        Try
            OPUS.Global.OpusGlobal.Instance().OpenPredefinedRecordTextsShowDialog(Me, eventArgs)
            ' Reloads data after the predefined texts dialog, which may have changed them.
            Call HentData()
        Catch Excep As System.Exception
            VisErr(Me, Excep, "frmJrLinje.pbVisForhåndslagring_Click")
        End Try
    End Sub

    Private Sub Prognose_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Prognose.CheckedChanged
        Try
            If eventSender.Checked Then
                Prognose.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))
                ' Records that a prognosis was chosen.
                SattPrognose = True
            End If

        Catch exc As Exception

            VisErr(Me, exc, CStr("frmJrLinje.Prognose_CheckedChanged"))

        End Try
    End Sub

    Private Sub TakstVerdiL_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TakstVerdiL.TextChanged
        Try
            Select Case OpusLang
                Case 0
                    If GrpMain = "U" Or GrpMain = "P" Then
                    End If
            End Select
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.TakstVerdiL_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Outside save mode every fee edit resets dblMaxRate to 0. During a save the value is kept.
    ''' </summary>
    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.TextChanged
        Dim dec As Double
        If Not bSaveMode Then
            dblMaxRate = 0
        End If
        If txtMoms.Visible Then
            Call setMoms()
        End If
        Select Case OpusLang
            Case 0
                If IsNothing(dgvTreatments.CurrentRow) Then Exit Sub
                ' And binds tighter than Or here, so this reads as (flashOn And DoLynet) Or
                ' Treatment set, and then also needs a P/U group and a coverage choice above the
                ' first entry.
                If (Journal.DefInstance.flashOn And _
                    JOURNAL1.DoLynet(GrpCode) Or Treatment <> Nothing) _
                    And (GrpMain = "P" Or GrpMain = "U") AndAlso cboDekning.SelectedIndex > 0 Then
                    SettNoNavPriser()
                End If
                If bSaveMode Then Exit Sub
                SettNoNavPriser()
            Case 2
                ' bCalculating stops a nested change of tBel from recomputing while this block is
                ' still running.
                If bCalculating Then Exit Sub
                bCalculating = True
                txtPat.Text = ""
                ' Patient share is the fee minus txtDKSFU, e.g. 1000 - 400 = 600. A zero result
                ' leaves txtPat empty unless the fee is literally "0".
                If IsNumeric(Trim(tBel.Text)) Then
                    dec = CDbl(tBel.Text)
                ElseIf Trim(tBel.Text) = "" Then
                    dec = 0
                End If
                If IsNumeric(txtDKSFU.Text) Then
                    dec = dec - CDbl(txtDKSFU.Text)
                ElseIf txtDKSFU.Text = "" Then
                    dec = dec
                End If
                If dec <> 0 Then
                    txtPat.Text = CStr(dec)
                ElseIf Trim(tBel.Text) = "0" Then
                    txtPat.Text = "0"
                End If
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    If Not bSaveMode Then SettDkPriser()
                End If
                bCalculating = False
            Case 3
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    If bSaveMode Then Exit Sub
                    ' A lone "-" is skipped so a negative amount can be typed. Any other
                    ' non-numeric text is replaced by "0", which raises this handler again with
                    ' the new value.
                    If tBel.Text <> "-" Then
                        Dim BelCy As Double
                        If IsNumeric(tBel.Text) Then
                            BelCy = CDbl(tBel.Text)
                            SettFiPriser(BelCy)
                        ElseIf tBel.Text <> "" Then
                            tBel.Text = CStr(0)
                            BelCy = CDbl(tBel.Text)
                            SettFiPriser(BelCy)
                            tBel.Focus()

                            selText(tBel)
                        Else
                            BelCy = 0
                            SettFiPriser(BelCy)
                        End If
                    End If
                End If
            Case 4
                ' Icelandic prices are only computed once an internal code is present.
                If txtInternalCode.Text <> "" Then
                    If Not bSaveMode Then
                        If IsNumeric(tBel.Text) Then
                            Dim BelCy As Double
                            BelCy = CDbl(tBel.Text)
                            SettIsPriser(BelCy)
                        ElseIf tBel.Text <> "" And tBel.Text <> "-" Then
                            tBel.Text = CStr(0)
                            Dim BelCy As Double
                            BelCy = CDbl(tBel.Text)
                            SettIsPriser(BelCy)
                            tBel.Focus()

                            selText(tBel)
                        Else
                            Dim BelCy As Double
                            BelCy = 0
                            SettIsPriser(BelCy)
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub tBel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.Enter
        Try
            ' Without price-change rights the user is told so and focus moves to OK, so the fee
            ' cannot be edited from here.
            If (Not _canChangePrice) Then
                UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
                OKPB.Focus()
                Exit Sub
            End If
            If tBel.Text <> "" Then
                tBel.SelectionStart = 0
                tBel.SelectionLength = Len(tBel.Text)
            End If
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.tBel_Enter")
        End Try
    End Sub
    Private Sub txtDiscount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiscount.TextChanged
        ' VAT is only recalculated while its field is visible.
        If txtMoms.Visible Then
            Call setMoms()
        End If
    End Sub

    ''' <summary>
    ''' Counts the marked surfaces of the selected tooth from the last five characters of its
    ''' OldSurfaceString, where each "2" is one surface. With no teeth in the list it returns 1. The
    ''' result is kept between 1 and 4, so "22222" gives 4 and "00000" gives 1. If anything throws,
    ''' the error is shown and the function returns 0.
    ''' </summary>
    Private Function AntallFlater() As Short
        Dim AntFlat As Short
        Dim TeethSurfaceString As String
        Try
            If cboTn.Items.Count = 0 Then
                AntallFlater = 1
            Else
                ' Example: a string ending in "21202" counts three surfaces. Only the last five
                ' characters are read, so any prefix is ignored.
                TeethSurfaceString = Microsoft.VisualBasic.Right(CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).OldSurfaceString, 5)
                If Microsoft.VisualBasic.Left(TeethSurfaceString, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 2, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 3, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 4, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Right(TeethSurfaceString, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                ' Zero is raised to 1 and five is capped at 4.
                If AntFlat = 0 Then
                    AntFlat = 1
                ElseIf AntFlat = 5 Then
                    AntFlat = 4
                End If
                AntallFlater = AntFlat
            End If
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.AntallFlater")
        End Try
    End Function
End Class
