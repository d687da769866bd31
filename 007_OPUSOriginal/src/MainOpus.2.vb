Imports OPUS.UI.General
Imports OPUS.Global

Partial Public Module MainOpus



    Public Sub SettSisteOvfID(ID As Integer)

        ' Setting 1500 holds both last IDs: key 1 for the first file and key 4 for the second, so
        ' the two never overwrite each other.
        OpusGlobal.Instance().Setting.SaveSetting(1500, 1, ID)

    End Sub
    Public Sub SettSisteOvfIDSecondFile(ID As Integer)

        OpusGlobal.Instance().Setting.SaveSetting(1500, 4, ID)

    End Sub
    ''' <summary>
    ''' Resets the shared REGNSKAP Glb* values to 0 and "" so the next run does not reuse earlier
    ''' choices.
    ''' </summary>
    Public Sub ResettPurrGlobale()

        REGNSKAP.GlbSpmHverGang = 0
        REGNSKAP.GlbBrukPurregebyr = 0
        REGNSKAP.GlbGebyr = 0
        REGNSKAP.GlbPurrStreng = ""
        REGNSKAP.GlbPurrAvbrutt = 0
    End Sub


    Public Sub StartAvtrykk()

        Dim frmAvtrykk As New Avtrykk
        frmAvtrykk.ShowDialog()
    End Sub

    Public Sub StartBetaling(Optional UseCard As Boolean = False)

        On Error GoTo Err_

        Dim frmKont As frmFaktKont

        'Dansk versjon - kontroll av at yderperson er satt
        If OpusLang = 2 Then
            ' Denmark stops here before any payment form is created.
            If DKIsYdernrOK() = False Then Exit Sub
        End If

        If CheckIfPatientIsSelected() = False Then Exit Sub

        frmKont = New OPUS.Original.frmFaktKont
        frmKont.bUseCard = UseCard
        frmKont.FormLoad()
        ' FormLoad can dispose the form itself. Stopping here keeps the control setup below off a
        ' disposed form.
        If frmKont.IsDisposed Then Exit Sub

        Dim bTillat As Boolean
        If OpusLang <> 4 Then
            bTillat = True
        Else
            bTillat = UseCard
        End If
        frmKont.chkSpes.Enabled = True
        frmKont.Optbet(1).Visible = True
        frmKont.Optbet(2).Visible = True
        frmKont.cboType.Visible = False
        frmKont.cmdGet.Visible = False
        ' The part-payment button stays hidden for OpusLang 2 and 4.
        If OpusLang <> 2 _
                And OpusLang <> 4 Then
            frmKont.DelbetPB.Visible = True
        End If

        frmKont.ForskuddPB.Visible = True
        ' For OpusLang 4 pbBetal is left as FormLoad set it.
        If OpusLang <> 4 Then
            frmKont.pbBetal.Visible = bTillat
        End If

        frmKont.chkJr.Visible = False
        frmKont.lbl.Visible = False
        frmKont.picD.Visible = False
        frmKont.pbAkonto.Visible = False
        frmKont.pbBetAvt.Visible = False
        frmKont.pbOK.Visible = False
        frmKont.btnInvoiceExport.Visible = False
        frmKont.chkFaktGebyr.Visible = False
        frmKont.Text = LoadResString(402)

        ' A zero or blank amount while the patient still has undeleted Betaling rows with RestBel
        ' <> 0 offers the giro registration instead. Only "0", "0,00" and "" count as zero here.
        If (frmKont.lBel.Text = "0" Or frmKont.lBel.Text = "0,00" Or frmKont.lBel.Text = "") _
            AndAlso Val(sqlGet("Select count(*) from Betaling where  Betaling.Slettet = 0 And Betaling.RestBel <> 0 AND Betaling.PID = " _
            & GLBPID, True, Nothing)) > 0 Then
            Dim Ans As DialogResult
            Ans = UserMessage.ShowQuestionCancel(LoadResString(1220) & vbCrLf & vbCrLf _
                   & LoadResString(1222) & vbCrLf & _
                    LoadResString(1223) & vbCrLf & vbCrLf & _
                    LoadResString(1224) & vbCrLf & vbCrLf & _
                    LoadResString(1225))
            Dim InnbetalingConfirmed As Boolean
            InnbetalingConfirmed = False
            ' Cancel aborts, Yes opens InngGiro2 and skips the payment window, and No falls
            ' through to the normal payment window.
            If Ans = DialogResult.Cancel Then
                frmKont = Nothing
                Exit Sub
            ElseIf Ans = DialogResult.Yes Then
                InnbetalingConfirmed = True
            Else
                InnbetalingConfirmed = False
            End If
            If InnbetalingConfirmed Then
                frmKont = Nothing
                UserMessage.ShowInformation(LoadResString(1221))
                Dim frmMak2 As New OPUS.Original.InngGiro2
                frmMak2.ShowDialog()
                Exit Sub
            End If
        End If

        frmKont.ShowDialog()
        ' Other open dental forms are refreshed only after a payment window was shown, not on the
        ' giro or cancel paths.
        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        frmKont = Nothing
        Exit Sub
Err_:
        VisErr("MainOpus, StartBetaling")
        Err.Clear()

    End Sub


    Public Sub StartDagsoppgjør()

        'Open form
        Call OpenMDIChild(New OPUS.Original.frmOmsetn)

    End Sub
End Module
