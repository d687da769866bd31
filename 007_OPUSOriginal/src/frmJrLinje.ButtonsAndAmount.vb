#Region "Imports"

Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic

#End Region

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

#Region "Declarations"

    Public BID As Integer
    Public RID As Integer
    ''' <summary>
    ''' Set to True whenever a Prognose option becomes checked. Nothing in this file sets it back to
    ''' False.
    ''' </summary>
    Private SattPrognose As Boolean
    ''' <summary>
    ''' While True, tBel_TextChanged keeps dblMaxRate and skips the price recalculations that test
    ''' it.
    ''' </summary>
    Private bSaveMode As Boolean
    ''' <summary>
    ''' Guards the OpusLang 2 branch of tBel_TextChanged, so that branch does not start again while
    ''' a pass through it is still running.
    ''' </summary>
    Private bCalculating As Boolean
    ''' <summary>
    ''' Cleared to 0 on every price change made outside save mode.
    ''' </summary>
    Private dblMaxRate As Double

    Public WithEvents cboDekning As System.Windows.Forms.ComboBox
    Public WithEvents chkTVR99 As System.Windows.Forms.CheckBox
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents txtPat As System.Windows.Forms.TextBox
    Public WithEvents txtDKSFU As System.Windows.Forms.TextBox
    Public WithEvents txtMoms As System.Windows.Forms.TextBox
    Public WithEvents Prognose As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtUtskTekst As System.Windows.Forms.TextBox
    Public WithEvents txtInternalCode As System.Windows.Forms.TextBox
    Public WithEvents tTekst As System.Windows.Forms.TextBox

#End Region

#Region "Methods"

#End Region

#Region "Event Handlers"


    Private Sub pbForhåndslagre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'Forhåndslagrer tekst til fritekstsjusketabellen
        If tTekst.Text <> "" Then
            Dim rstFSJUS As New ADODB.Recordset
            ' The recordset is opened with an ID = -1 filter and used only for AddNew, so the
            ' fields below describe the columns of the new JrPreDef row.
            rstFSJUS.Open("Select Kode,Grp,RID,ICD10,TVR99,UtskTekst,Tekst,BID from JrPreDef where ID = -1", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            rstFSJUS.AddNew()
            rstFSJUS.Fields("kode").Value = GrpCode
            ' GrpMain is mapped to the stored group: U or P gives 4, T gives 3, D gives 2 and F
            ' gives 1. Any other letter leaves Grp unset. Only D also stores TakstVerdiL as ICD10,
            ' and only when that field is not blank.
            Select Case GrpMain
                Case "U", "P"
                    rstFSJUS.Fields("Grp").Value = 4
                Case "T"
                    rstFSJUS.Fields("Grp").Value = 3
                Case "D"
                    rstFSJUS.Fields("Grp").Value = 2
                    If TakstVerdiL.Text <> "" Then
                        rstFSJUS.Fields("ICD10").Value = TakstVerdiL.Text
                    End If
                Case "F"
                    rstFSJUS.Fields("Grp").Value = 1
            End Select
            ' TVR99 is written only when OpusLang is 1.
            If UpgradeSupport.OpusLang = 1 Then
                rstFSJUS.Fields("TVR99").Value = chkTVR99.CheckState
            End If

            Dim Utskr As String
            Utskr = txtUtskTekst.Text
            ' The print text is cut to its first 300 characters, so a 350-character text keeps
            ' characters 1 to 300.
            If Len(Utskr) > 300 Then
                Utskr = VB.Left(Utskr, 300)
            End If
            rstFSJUS.Fields("UtskTekst").Value = DataKonv.TilNull(Utskr, "")
            rstFSJUS.Fields("Tekst").Value = tTekst.Text
            rstFSJUS.Fields("BID").Value = 0
            ' BID is always 0. RID is filled from pubCID only when GlbSuperBin is set.
            If MainOpus.GlbSuperBin = True Then
                rstFSJUS.Fields("RID").Value = UpgradeSupport.pubCID
            End If
            rstFSJUS.Update()
            rstFSJUS.Close()
            rstFSJUS = Nothing
        Else
            ' A blank text saves nothing and shows an error instead.
            OPUS.UI.General.UserMessage.ShowError(Me, UpgradeSupport.LoadResString(3226))
        End If
    End Sub

    Private Sub pbRegbilde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Any runtime error makes execution continue at the next statement, so a failing dialog
        ' does not stop the rest of the handler.
        On Error Resume Next
        Dim frmRegBild As frmEpicrisis
        Dim frmRegBild3 As frmEpicrisis
        Dim frmHenv As HenvNy

        ' GLBLong is shared with the dialogs opened below. It is reset first so that only a value
        ' set by this dialog makes the 22803, 22806 and 12200 branches call Lagre(0).
        MainOpus.GLBLong = 0
        Select Case GrpCode
            Case 22803
                frmRegBild = New frmEpicrisis
                frmRegBild.screenLeft = Me.Left
                frmRegBild.screenTop = Me.Top
                frmRegBild.oKode = 22803
                frmRegBild.ShowDialog()
                frmRegBild = Nothing

                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                ' The form closes whether or not the dialog led to a save.
                Me.Close()

            Case 22806
                frmRegBild3 = New frmEpicrisis
                frmRegBild3.screenLeft = Me.Left
                frmRegBild3.screenTop = Me.Top
                frmRegBild3.oKode = 22806 'legger inn kode
                frmRegBild3.ShowDialog()
                frmRegBild3 = Nothing

                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                Me.Close()

            Case 27000   'Parodontaltabellen
                PerformanceLogger.Instance.FeatureStarted("Periodontic chart - show", "pbRegbilde_Click")
                ' The form closes only when StartPerio returns True.
                If modPerio.StartPerio(False, 0, Me, False, True, False, Nothing) = True Then
                    Me.Close()
                End If


            Case 22100
                ' GLBString is cleared so that only text set by the dialog is copied into tTekst.
                ' OKPB_Click then saves even if the dialog returned nothing.
                MainOpus.GLBString = ""
                frmHenv = New HenvNy()
                frmHenv.ShowDialog()
                frmHenv = Nothing
                If MainOpus.GLBString <> "" Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())
            Case 32100
                MainOpus.GLBString = ""
                Dim frmTech As New frm_Tekniker()
                frmTech.ShowDialog()

                If Len(MainOpus.GLBString) > 0 Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())
            Case 12200
                ' oID 2 is passed for a pre-save. The shared instance is disposed and cleared
                ' after the dialog, and GLBLong then decides whether Lagre(0) runs.
                frm_KjeveOrt.DefInstance.kode = GrpCode
                frm_KjeveOrt.DefInstance.oID = 2 ' Forhåndslagring
                frm_KjeveOrt.DefInstance.ShowDialog()
                frm_KjeveOrt.DefInstance.Dispose()
                frm_KjeveOrt.DefInstance = Nothing
                If MainOpus.GLBLong > 0 Then
                    Lagre(0)
                End If
                Me.Close()

            Case 29210
                ' Codes 29210 to 29270 pass their own index to StartKjeveOrt: 0, 1, 2, 3, 4 and 6.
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

            Case 29399 'Tannbehandlingsregister
                MainOpus.GLBString = ""
                frmHenv = New HenvNy
                frmHenv.ExBrev = True
                frmHenv.oKode = GrpCode
                frmHenv.ShowDialog()
                frmHenv = Nothing
                If MainOpus.GLBString <> "" Then
                    tTekst.Text = MainOpus.GLBString
                End If
                'Lagre direkte
                OKPB_Click(Me.OKPB, New System.EventArgs())

			' For 29260, and for any code not listed, this handler does nothing.
			Case 29260 'tannkjøtt registrering - denne ligger på en egen form
		End Select
    End Sub

    Private Sub pbTimetakster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If GrpMain = "D" Then
                'Brukes diagnmosekodene ?
                MainOpus.GLBString = ""
                MainOpus.GLBString2 = ""
                Dim fDiagnose As New frm_VelgDiagnose
                fDiagnose.FormType = FormType.Diagnosis
                fDiagnose.ShowDialog()
                ' Both globals must be filled for the dialog's choice to be used. They are cleared
                ' again afterwards so that later readers see no leftover values.
                If MainOpus.GLBString <> "" And MainOpus.GLBString2 <> "" Then
                    tTekst.Text = MainOpus.GLBString
                    TakstVerdiL.Text = MainOpus.GLBString2
                End If
                MainOpus.GLBString = ""
                MainOpus.GLBString2 = ""
            Else
                Dim frmPrice As New frmTimepriser
                frmPrice.ShowDialog()
                ' Prices are reapplied after the hourly-price dialog closes, whatever the user did
                ' in it.
                SettTimepriser()
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.pbTimetakster_Click")
        End Try
    End Sub

    Private Sub pbVisForhåndslagring_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            OpusGlobal.Instance().OpenPredefinedRecordTextsShowDialog(Me, eventArgs)
            ' Data is reloaded after the predefined-text dialog, since that dialog may have
            ' changed what the form shows.
            HentData()
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.pbVisForhåndslagring_Click")
        End Try
    End Sub




    Private Sub Prognose_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' Only a button turning checked sets the flag; unchecking leaves it as it is.
            If eventSender.Checked Then
                Prognose.GetIndex(eventSender)
                SattPrognose = True
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.Prognose_CheckedChanged")
        End Try

    End Sub

    Private Sub TakstVerdiL_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Select Case UpgradeSupport.OpusLang
                Case 0
                    Dim p As Boolean = GrpMain = "U" Or GrpMain = "P"
            End Select
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.TakstVerdiL_TextChanged")
        End Try
    End Sub

    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not bSaveMode Then dblMaxRate = 0
        ' VAT is recalculated only while its field is visible.
        If txtMoms.Visible Then setMoms()

        Select Case UpgradeSupport.OpusLang
            Case 0
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    ' And binds tighter than Or, so this reads ((flashOn And DoLynet) Or Treatment
                    ' set) And GrpMain P/U AndAlso coverage index > 0. Outside save mode the next
                    ' If also calls SettNoNavPriser, so it can run twice for one change.
                    If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(GrpCode) Or Not Treatment = Nothing) And
                         (GrpMain = "P" Or GrpMain = "U") AndAlso cboDekning.SelectedIndex > 0 Then
                        SettNoNavPriser()
                    End If
                    If Not bSaveMode Then
                        SettNoNavPriser()
                    End If
                End If

            Case 1

            ' The patient share is the price minus the txtDKSFU amount. For example, tBel "500"
            ' and txtDKSFU "120" show 380 in txtPat. Non-numeric price text leaves the share at 0.
            Case 2
                If Not bCalculating Then
                    bCalculating = True
                    Dim dblPatient As Double
                    txtPat.Text = ""
                    If IsNumeric(Trim(tBel.Text)) Then
                        dblPatient = tBel.Text
                    ElseIf Trim(tBel.Text) = "" Then
                        dblPatient = 0.0#
                    End If

                    If IsNumeric(txtDKSFU.Text) Then
                        dblPatient = dblPatient - txtDKSFU.Text
                    ElseIf txtDKSFU.Text = "" Then
                        dblPatient = dblPatient
                    End If

                    ' A nonzero result counts as True. For a zero result txtPat stays blank unless
                    ' the price text is exactly "0". For example, 100 minus 100 leaves it blank.
                    If dblPatient Then
                        txtPat.Text = dblPatient
                    ElseIf Trim(tBel.Text) = "0" Then
                        txtPat.Text = "0"
                    End If

                    If Not IsNothing(dgvTreatments.CurrentRow) Then
                        If Not bSaveMode Then SettDkPriser()
                    End If
                    bCalculating = False
                End If

            Case 3
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso Not bSaveMode Then
                    ' A lone minus sign is let through untouched so that a negative amount can be
                    ' typed.
                    If tBel.Text = "-" Then Exit Sub
                    If IsNumeric(tBel.Text) Then
                        SettFiPriser(CDbl(tBel.Text))
                    Else

                        ' Any other non-numeric text is replaced by 0 and priced at 0, and focus
                        ' returns to the field. A blank field is priced at 0 without being
                        ' changed.
                        If tBel.Text <> "" Then
                            tBel.Text = 0
                            SettFiPriser(CDbl(tBel.Text))
                            tBel.Focus()
                            selText(tBel)
                        Else
                            SettFiPriser(0)
                        End If
                    End If
                End If

            ' OpusLang 4 prices only when an internal code is present. Unlike OpusLang 3, a lone
            ' minus is priced at 0 here instead of being skipped.
            Case 4
                If txtInternalCode.Text <> "" Then
                    If Not bSaveMode Then
                        If IsNumeric(tBel.Text) Then
                            SettIsPriser(CDbl(tBel.Text))
                        Else
                            If tBel.Text <> "" And tBel.Text <> "-" Then
                                tBel.Text = 0
                                SettIsPriser(CDbl(tBel.Text))
                                tBel.Focus()
                                selText(tBel)
                            Else
                                SettIsPriser(0)
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub


    Private Sub tBel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' Without price permission the user is told so and focus moves to OK, so the amount
            ' cannot be edited by entering the field.
            If Not _canChangePrice Then
                OPUS.UI.General.UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
                OKPB.Focus()
            Else
                If tBel.Text <> "" Then
                    ' The whole amount is selected so that typing replaces it.
                    tBel.SelectionStart = 0
                    tBel.SelectionLength = Len(tBel.Text)
                End If
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.tBel_Enter")
        End Try
    End Sub


#End Region

#Region "Functions"

    Private Sub txtDiscount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' A discount change recalculates VAT in the same way as a price change.
        If txtMoms.Visible Then setMoms()
    End Sub

    ''' <summary>
    ''' The result counts the positions holding "2" among the last five characters of the selected
    ''' tooth's OldSurfaceString. For example, "12122" gives 3. A count of 0 becomes 1 and 5 becomes
    ''' 4, so the result stays between 1 and 4.
    ''' </summary>
    Private Function AntallFlater() As Short
        Try
            Dim strH As String

            Dim i As Short
            ' With no teeth listed the result is 1.
            If cboTn.Items.Count = 0 Then
                AntallFlater = 1
            Else
                strH = VB.Right(CType(cboTn.Items.Item(cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString, 5)
                If VB.Left(strH, 1) = "2" Then i = i + 1
                If Mid(strH, 2, 1) = "2" Then i = i + 1
                If Mid(strH, 3, 1) = "2" Then i = i + 1
                If Mid(strH, 4, 1) = "2" Then i = i + 1
                If VB.Right(strH, 1) = "2" Then i = i + 1
                If i = 0 Then
                    AntallFlater = 1
                Else
                    If i = 5 Then
                        AntallFlater = 4
                    Else
                        AntallFlater = i
                    End If
                End If
            End If
        Catch exc As Exception
            ' When an exception occurs before a value is assigned, the error is shown and the
            ' function returns the Short default of 0.
            ErrMod.VisErr(Me, exc, "frmJrLinje.AntallFlater")
        End Try
    End Function

#End Region

End Class
