' Starts payment and receipt work for the selected patient and stores related IDs in settings.
' SettSisteOvfID and SettSisteOvfIDSecondFile write an ID to section 1500 of the settings, and
' ResettPurrGlobale clears the reminder globals in REGNSKAP. StartBetaling checks the
' preconditions, configures frmFaktKont according to OpusLang and shows it; when the form shows no
' amount but the patient has open payments, it may open InngGiro2 instead. LagKvittering reads
' Kode, CodeX and RefTBID from the current row of objJr.rs, picks a print routine and payment
' label per OpusLang, and then writes an audit record.
Imports OPUS.UI.General
Imports OPUS.Global

Partial Public Module MainOpus



    ''' <summary>
    ''' Writes ID to slot 1 of settings section 1500; the companion below uses slot 4 of the same
    ''' section, so the two values are kept apart.
    ''' </summary>
    Public Sub SettSisteOvfID(ID As Integer)

        OpusGlobal.Instance().Setting.SaveSetting(1500, 1, ID)

    End Sub
    Public Sub SettSisteOvfIDSecondFile(ID As Integer)

        OpusGlobal.Instance().Setting.SaveSetting(1500, 4, ID)

    End Sub
    ''' <summary>
    ''' Sets the five REGNSKAP reminder globals to 0 or an empty string, so any code that reads them
    ''' afterwards sees defaults rather than values left from earlier use.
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
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here; StartBetaling does the same with its forms.
        frmAvtrykk.Dispose()
    End Sub

    Public Sub StartBetaling(Optional UseCard As Boolean = False)

        ' Any runtime error in this routine jumps to Err_, which reports it through VisErr and
        ' clears it instead of letting it propagate.
        On Error GoTo Err_

        Dim frmKont As frmFaktKont

        'Dansk versjon - kontroll av at yderperson er satt
        If OpusLang = 2 Then
            ' In language 2 the routine returns before any form is created unless DKIsYdernrOK
            ' passes.
            If DKIsYdernrOK() = False Then Exit Sub
        End If

        ' A selected patient is required because GLBPID is used below in the Betaling query.
        If CheckIfPatientIsSelected() = False Then Exit Sub

        frmKont = New OPUS.Original.frmFaktKont
        frmKont.bUseCard = UseCard
        ' FormLoad is called explicitly before the form is shown and can dispose the form itself;
        ' in that case the routine returns without showing anything.
        frmKont.FormLoad()
        If frmKont.IsDisposed Then Exit Sub

        Dim bTillat As Boolean
        ' Outside language 4 bTillat is True, and pbBetal is then made visible; in language 4 the
        ' pbBetal visibility is not changed here.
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
        ' The part-payment button is shown in every language except 2 and 4.
        If OpusLang <> 2 _
                And OpusLang <> 4 Then
            frmKont.DelbetPB.Visible = True
        End If

        frmKont.ForskuddPB.Visible = True
        If OpusLang <> 4 Then
            frmKont.pbBetal.Visible = bTillat
        End If

        ' These controls are hidden for this entry point, and the caption is taken from resource
        ' string 402.
        frmKont.chkJr.Visible = False
        frmKont.lbl.Visible = False
        frmKont.picD.Visible = False
        frmKont.pbAkonto.Visible = False
        frmKont.pbBetAvt.Visible = False
        frmKont.pbOK.Visible = False
        frmKont.btnInvoiceExport.Visible = False
        frmKont.chkFaktGebyr.Visible = False
        frmKont.Text = LoadResString(402)

        ' The amount counts as zero only when the label text is exactly "0", "0,00" or empty, so
        ' "0.00" does not match. Only then is Betaling counted for this patient's rows that are
        ' not deleted and have a nonzero RestBel. For example, a label of "0,00" and two such rows
        ' give a count of 2, and the question is asked.
        If (frmKont.lBel.Text = "0" Or frmKont.lBel.Text = "0,00" Or frmKont.lBel.Text = "") _
            AndAlso Val(sqlGet("Select count(*) from Betaling where  Betaling.Slettet = 0 And Betaling.RestBel <> 0 AND Betaling.PID = " _
            & GLBPID, True, Nothing)) > 0 Then
            Dim Ans As DialogResult
            ' The question has three answers: Cancel stops, Yes switches to InngGiro2, and No
            ' continues to the normal payment form.
            Ans = UserMessage.ShowQuestionCancel(LoadResString(1220) & vbCrLf & vbCrLf _
                   & LoadResString(1222) & vbCrLf & _
                    LoadResString(1223) & vbCrLf & vbCrLf & _
                    LoadResString(1224) & vbCrLf & vbCrLf & _
                    LoadResString(1225))
            Dim InnbetalingConfirmed As Boolean
            InnbetalingConfirmed = False
            ' Cancel releases the form that was already loaded and shows nothing.
            If Ans = DialogResult.Cancel Then
                frmKont.Dispose()
                frmKont = Nothing
                Exit Sub
            ElseIf Ans = DialogResult.Yes Then
                InnbetalingConfirmed = True
            Else
                InnbetalingConfirmed = False
            End If
            ' On Yes the loaded payment form is discarded, an information message is shown, and
            ' InngGiro2 opens modally in its place.
            If InnbetalingConfirmed Then
                frmKont.Dispose()
                frmKont = Nothing
                UserMessage.ShowInformation(LoadResString(1221))
                Dim frmMak2 As New OPUS.Original.InngGiro2
                frmMak2.ShowDialog()
                frmMak2.Dispose()
                Exit Sub
            End If
        End If

        frmKont.ShowDialog()
        ' Dental forms are refreshed only after the modal payment dialog has closed, so they
        ' reflect whatever it recorded.
        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        frmKont.Dispose()
        frmKont = Nothing
        Exit Sub
' Reached only through On Error. The normal path exits just above, so this label is not run after
' a successful call.
Err_:
        VisErr("MainOpus, StartBetaling")
        Err.Clear()

    End Sub


    ''' <summary>
    ''' Opens frmOmsetn as an MDI child, not as a modal dialog, so this routine returns at once.
    ''' </summary>
    Public Sub StartDagsoppgjør()

        'Open form
        Call OpenMDIChild(New OPUS.Original.frmOmsetn)

    End Sub

    ''' <summary>
    ''' The payment type is read from the current row of objJr.rs, not looked up by jrID, so that
    ''' recordset must already be positioned on the record being printed. jrID itself goes to
    ''' prnFaktId, PrintInvoice and the audit record.
    ''' </summary>
    Public Sub LagKvittering(ByVal jrID As Integer, ByVal Spes As Boolean, Optional ByVal kopia As Boolean = False, Optional ByVal bReceiptAgaintInvoice As Boolean = False)
        On Error GoTo ERR_
        Dim bMiniKvitteing As Boolean = False
        Dim tinyPrint As New OPUSPrinterSettings
        ' The mini receipt format is chosen only when settings for print type 7004 load for the
        ' active computer and TinyFormat equals 1. It is used only in language 4 and the default
        ' branch.
        If tinyPrint.Load(CType(7004, PrintType), OpusGlobal.Instance.ActiveComputer.ComputerID) Then
            If tinyPrint.TinyFormat = CType(1, TinyFormat) Then
                bMiniKvitteing = True
            Else
                bMiniKvitteing = False
            End If
        Else
            bMiniKvitteing = False
        End If

        ' A jrID of zero or less returns before anything is printed or audited, although the
        ' printer settings have already been loaded by then.
        If jrID <= 0 Then Exit Sub
        Dim sPayType As String
        Select Case OpusLang
            Case 1
                ' The print routines in this branch get no record ID as an argument, so prnFaktId
                ' is set before they are called; the other branches except language 3 do the same.
                prnFaktId = jrID
                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        Call PrintSKvitto("Kontant", Spes, kopia)
                    Case 2100  'Kort
                        ' For Kode 2100, a CodeX value of 1 selects the cash-card label; any other
                        ' value selects the card label.
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            Call PrintSKvitto("Kort", Spes, kopia)
                        Else
                            ' With CodeX 1, the current year decides between the resource label
                            ' FAKTKVIT_Swish and the literal "Cashkort".
                            If Today.Year >= 2023 Then
                                Call PrintSKvitto(ProjectResources.FAKTKVIT_Swish, Spes, kopia)
                            Else
                                Call PrintSKvitto("Cashkort", Spes, kopia)
                            End If
                        End If
                    Case Else
                        Call PrintSKvitto("", Spes, kopia)
                End Select
            Case 2 'Denmark
                prnFaktId = jrID
                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        sPayType = "Kontant"
                    Case 2100  'Kort
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            sPayType = "Kort"
                        Else
                            sPayType = "Cashkort"
                        End If
                    Case Else
                        sPayType = ""
                        ' For payment codes other than 2000 and 2100, the receipt-against-invoice
                        ' flag is forced off before PrintDFaktura is called.
                        bReceiptAgaintInvoice = False
                End Select

                ' PrintDFaktura type numbers: specified copy 12, specified original 5, unspecified
                ' copy 13, unspecified original 6.
                If Spes Then
                    If kopia Then
                        Call PrintDFaktura(prnFaktId, 12, sPayType, Nothing, Nothing, 0, bReceiptAgaintInvoice, Nothing)
                    Else
                        Call PrintDFaktura(prnFaktId, 5, sPayType, Nothing, Nothing, 0, bReceiptAgaintInvoice, Nothing)
                    End If
                Else
                    If kopia Then
                        Call PrintDFaktura(prnFaktId, 13, sPayType, Nothing, Nothing, 0, bReceiptAgaintInvoice, Nothing)
                    Else
                        Call PrintDFaktura(prnFaktId, 6, sPayType, Nothing, Nothing, 0, bReceiptAgaintInvoice, Nothing)
                    End If
                End If

            Case 3

                ' There is no Case Else here, so for codes other than 2000 and 2100 PT keeps its
                ' default value. It is passed through CStr and Val to PrintInvoice.
                Dim PT As EnumPaymentType
                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        PT = EnumPaymentType.opEnumCash
                    Case 2100  'Konto
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            PT = EnumPaymentType.opEnumCard
                        Else
                            PT = EnumPaymentType.opEnumCashCard
                        End If
                End Select

                ' The receipt invoice type is picked from Spes and kopia: specified or plain, each
                ' as an original or a copy. jrID is passed directly to PrintInvoice.
                If Spes Then
                    If kopia Then
                        Call PrintInvoice(jrID, EnumInvoiceType.opEnumReceiptCopySpecified, Val(CStr(PT)), Nothing, 0, Nothing)
                    Else
                        Call PrintInvoice(jrID, EnumInvoiceType.opEnumReceipt11Specified, Val(CStr(PT)), Nothing, 0, Nothing)
                    End If
                Else
                    If kopia Then
                        Call PrintInvoice(jrID, EnumInvoiceType.opEnumReceiptCopy, Val(CStr(PT)), Nothing, 0, Nothing)
                    Else
                        Call PrintInvoice(jrID, EnumInvoiceType.opEnumReceipt11, Val(CStr(PT)), Nothing, 0, Nothing)
                    End If
                End If

            Case 4
                prnFaktId = jrID
                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        If bMiniKvitteing Then
                            Call PrintMiniKvitteringIs("Staðgreitt", Spes, kopia)
                        Else
                            Call PrintKvitteringIs("Staðgreitt", Spes, kopia)
                        End If
                    Case 2100  'Kort
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            ' A nonzero RestBel is not checked here; a nonzero RefTBID on a card
                            ' payment selects the terminal receipt. It goes through PrintCAT with
                            ' regPayTerminal in full format or PrintMiniCAT with a fixed label in
                            ' mini format.
                            If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                                If bMiniKvitteing Then
                                    Call PrintMiniCAT("Greiðslukort", Spes, kopia)
                                Else
                                    Call PrintCAT(regPayTerminal, Spes, kopia)
                                End If
                            Else
                                If bMiniKvitteing Then
                                    Call PrintMiniKvitteringIs("Greiðslukort", Spes, kopia)
                                Else
                                    Call PrintKvitteringIs("Greiðslukort", Spes, kopia)
                                End If
                            End If
                        Else
                            If bMiniKvitteing Then
                                Call PrintMiniKvitteringIs("Cashkort", Spes, kopia)
                            Else
                                Call PrintKvitteringIs("Cashkort", Spes, kopia)
                            End If
                        End If
                    Case Else
                        If bMiniKvitteing Then
                            Call PrintMiniKvitteringIs("", Spes, kopia)
                        Else
                            Call PrintKvitteringIs("", Spes, kopia)
                        End If
                End Select
            ' Language 5 has no mini receipt variant, so bMiniKvitteing is ignored in this branch.
            Case 5
                prnFaktId = jrID
                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        Call PrintKwtReceipt("Cash", Spes, kopia)
                    Case 2100  'Kort
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                                Call PrintCAT(regPayTerminal, Spes, kopia)
                            Else
                                Call PrintKwtReceipt("Kortbetaling", Spes, kopia)
                            End If
                        Else
                            Call PrintKwtReceipt("Cashkort", Spes, kopia)
                        End If
                    Case Else
                        Call PrintKwtReceipt("", Spes, kopia)
                End Select
            ' Used for OpusLang 0 and any value not matched above. It follows the same card,
            ' terminal and mini rules as language 4, with different labels.
            Case Else   '0=No language defined
                prnFaktId = jrID
                Dim paytype As Integer = objJr.rs.Fields("Kode").Value
                Dim codeType As Integer = IkkeNullTall(objJr.rs.Fields("CodeX").Value)

                Select Case objJr.rs.Fields("Kode").Value
                    Case 2000 'Cash
                        If bMiniKvitteing Then
                            Call PrintMiniKvittering("Kontant", Spes, kopia)
                        Else
                            Call PrintKvittering("Kontant", Spes, kopia)
                        End If
                    Case 2100  'Kort
                        If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then  'Kort
                            If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then ' ERL 21.12.06 From ver 2.11
                                If bMiniKvitteing Then
                                    Call PrintMiniCAT("Kortbetaling", Spes, kopia)
                                Else
                                    Call PrintCAT(regPayTerminal, Spes, kopia)
                                End If
                            Else
                                If bMiniKvitteing Then
                                    Call PrintMiniKvittering("Kortbetaling", Spes, kopia)
                                Else
                                    Call PrintKvittering("Kortbetaling", Spes, kopia)
                                End If
                            End If
                        Else
                            If bMiniKvitteing Then
                                Call PrintMiniKvittering("Cashkort", Spes, kopia)
                            Else
                                Call PrintKvittering("Cashkort", Spes, kopia)
                            End If
                        End If
                    Case Else

                        If bMiniKvitteing Then
                            Call PrintMiniKvittering("", Spes, kopia)
                        Else
                            Call PrintKvittering("", Spes, kopia)
                        End If

                End Select

        End Select


        ' The audit is written after printing in every language. Its event depends on kopia and
        ' its text on Spes, which gives four combinations, all logged at low severity against jrID
        ' and GLBPID.
        If kopia Then
            If Spes Then
                Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceiptCopy, clsAudit.AuditSeverity.Low, "Print Spec ReceiptCopy PatientID " & GLBPID, False)
            Else
                Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceiptCopy, clsAudit.AuditSeverity.Low, "Print Unspec ReceiptCopy PatientID " & GLBPID, False)
            End If
        Else
            If Spes Then
                Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceipt, clsAudit.AuditSeverity.Low, "Print Spec Receipt PatientID " & GLBPID, False)
            Else
                Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceipt, clsAudit.AuditSeverity.Low, "Print Unspec Receipt PatientID " & GLBPID, False)
            End If
        End If
        Exit Sub
' A printing error jumps here and skips the audit record, so a failed print is reported by VisErr
' but not audited.
ERR_:
        VisErr("MainOpus, LagKvittering")
    End Sub
End Module
