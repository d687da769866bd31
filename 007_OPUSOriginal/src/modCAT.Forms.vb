' Left out: members moved unchanged out of modCAT.vb; they wait for the forms/reports Journal, rptMinikvittering, rptShopReceipt (issues 14, 15); members of left-out code FinnPoststed, PasVelg, PrintReport, Purchase, PurchaseManual, Refund, SetPosRef.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: PrintMiniCAT, PrintCAT: BC30456 'SlettLinje' is not a member of 'Journal'; RegCAT: BC30002 Type 'frmPosPayCardSelection' is not defined.
' Re-checked s8-economy: RegCAT came back (frmPosPayCardSelection written; modCAT.vb). PrintCAT, PrintMiniCAT wait: BC30456 'SlettLinje' is not a member of 'Journal' (Journal.Gaps.vb).
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.[Global]
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Partial Module modCAT
    ''' <summary>
    ''' Same rules as PrintCAT for the mini receipt layout, but without the BBS and TerminalType 6
    ''' handling; banners here are always 37 characters wide.
    ''' </summary>
    Sub PrintMiniCAT(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)

        '-----Initialize local variables
        Dim lCardCounter As Integer
        Dim apenGiro As Boolean
        Dim XPosten As Boolean = True
        Dim XPosno As Boolean
        Dim rsFkarClone As ADODB.Recordset = Nothing
        Dim str_SQL As String = ""
        Dim fld_RiStatusTrans As String = ""
        Dim fld_CatReceipt As String = ""
        Dim fld_TerminalText As String = ""
        Dim txt_GiroNotePlace As String = ""
        Dim txt_Signature1 As String = ""
        Dim txt_Signature2 As String = ""
        Dim txt_CustomerCopy As String = ""
        Dim txt_GiroBanner As String = ""
        Dim txt_XPosten As String = ""
        Dim lSeqNbr As Boolean    'True=SeqNo positive >0
        Dim lRepeat As Boolean    'true = siste transaksjonen er annullert
        Dim lEurOnline As Boolean
        Dim TempAmount As Double
        Dim rptShopMini As rptMinikvittering

        On Error GoTo ERR_Renamed

        If prnFaktId > 0 Then

            If MainOpus.objJr.rs.Fields("RefTBID").Value > 0 Then
                rsFkarClone = New ADODB.Recordset
                str_SQL = "SELECT * FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value
                rsFkarClone.Open(str_SQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                If Not rsFkarClone.EOF Then
                    fld_RiStatusTrans = IkkeNull(rsFkarClone.Fields("Status").Value)
                    fld_CatReceipt = (IkkeNull(rsFkarClone.Fields("CustomerReceipt").Value))
                    fld_TerminalText = (IkkeNull(rsFkarClone.Fields("ShopReceipt").Value))
                    TempAmount = IkkeNullTall(rsFkarClone.Fields("Total").Value)
                    If rsFkarClone.Fields("Repeat").Value = 1 Then
                        lRepeat = True
                    Else
                        lRepeat = False
                    End If
                    If rsFkarClone.Fields("SequenceNumber").Value > 0 Then
                        lSeqNbr = True
                    Else
                        lSeqNbr = False
                    End If

                    '----------------------
                    If Len(fld_RiStatusTrans) = 3 And IsNumeric(Mid$(fld_RiStatusTrans, 3, 1)) Then
                        lCardCounter = Mid$(fld_RiStatusTrans, 3, 1) 'Antall kvitteringer
                        Select Case lCardCounter
                            Case 4, 5
                                apenGiro = True
                                If rsFkarClone.Fields("ClearingCompanyID").Value = 1 Then
                                    XPosno = True
                                End If
                        End Select
                        Select Case Mid$(fld_RiStatusTrans, 2, 1)
                            Case "A"
                            Case Else
                                apenGiro = True
                        End Select
                    End If

                End If
                If IkkeNullInteger(rsFkarClone.Fields("TerminalType").Value) = 9 Then lEurOnline = True 'Skriver ut liten kvittering

                If Not rsFkarClone.State = ObjectStateEnum.adStateClosed Then rsFkarClone.Close()
                rsFkarClone = Nothing
            End If

            txt_XPosten = New String("*", 37) _
                        & vbNewLine _
                        & "*" _
                        & New String(" ", 11) _
                        & "RESERVELØSNING" _
                        & New String(" ", 10) _
                        & "*" _
                        & vbNewLine _
                        & New String("*", 37) _
                        & vbNewLine

            txt_CustomerCopy = vbNewLine _
                            & vbNewLine _
                            & New String("*", 37) _
                            & vbNewLine _
                            & "*" _
                            & New String(" ", 11) _
                            & "Kundekvittering" _
                            & New String(" ", 9) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 37)


CAT_SKRIV_UT:

            WkrPrint.IniWorker(MainOpus.objJr.rs.Fields("BID").Value, MainOpus.objJr.rs.Fields("RID").Value)

            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyCustomerReceipt Then

                If apenGiro = True And GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Then
                    UserMessage.ShowInformation("Det vil bli skrevet ut to kvitteringer." & vbCrLf & "Husk signatur og eventuelt kontrollnummer.")
                End If

                Dim rptMiniReceipt As New rptMinikvittering
                With rptMiniReceipt
                    If kopia Then
                        .lKopia.Visible = True
                        .Dato.Text = VB6.Format(Date.Today, "Short Date")
                    Else
                        .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                    End If
                    .C1.Text = WkrPrint.PrintLine_Renamed(1)
                    .C2.Text = WkrPrint.PrintLine_Renamed(2)
                    .C3.Text = WkrPrint.PrintLine_Renamed(3)
                    .C4.Text = WkrPrint.PrintLine_Renamed(4)
                    .C5.Text = WkrPrint.PrintLine_Renamed(5)
                    .C6.Text = WkrPrint.PrintLine_Renamed(6)
                    .C7.Text = WkrPrint.PrintLine_Renamed(7)
                    .Logo.Image = WkrPrint.LogoType
                    .SetSpes(Spes)
                    .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                    .Label4.Text = "Kortbetaling"
                    If objPas.ActorID <> GLBPID Then
                        PasVelg((GLBPID), False)
                    End If
                    If objPas.ActorID <> 0 Then
                        .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                        .P2.Text = objPas.PasAdr1
                        .P3.Text = objPas.PasAdr2
                        .P4.Text = (objPas.PasPostNr & " " & objPas.PasPostSted)
                    End If
                    If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                        .Label4.Text = "Kortretur"
                    End If
                    If lRepeat = True Then
                        .Label4.Text = "Annullert kortbet."
                    End If
                    .CardOkey = True 'Kvittering blir ikke skrevet ut uten denne linjen

                    If lCardCounter = 5 And XPosno = True Then
                        .CardText = txt_XPosten & fld_CatReceipt & txt_CustomerCopy
                    Else
                        .CardText = fld_CatReceipt
                    End If
                    PrintUI.PrintReport(rptMiniReceipt, PrintType.ThermalKvitteringsskriver80mm)
                End With

            End If

CATut_Butikk:
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyShopReceipt Then

                If apenGiro = True Then

                    If lSeqNbr = True Then
                        txt_GiroNotePlace = vbNewLine _
                                            & vbNewLine _
                                            & "Godkjennes for debitering av min" _
                                            & vbNewLine _
                                            & "konto i henhold til ovenstående"
                        txt_Signature1 = vbNewLine _
                                        & vbNewLine _
                                        & "NB! MÅ FYLLES UT" _
                                        & vbNewLine _
                                        & vbNewLine _
                                        & "Bankkortets" _
                                        & vbNewLine _
                                        & "kontrollnr:" _
                                        & New String("_", 26)
                        txt_Signature2 = vbNewLine _
                                        & vbNewLine _
                                        & vbNewLine _
                                        & "Signatur:" _
                                        & New String("_", 28)

                        txt_GiroBanner = vbNewLine _
                                        & vbNewLine _
                                        & New String("*", 37) _
                                        & vbNewLine _
                                        & "*" _
                                        & New String(" ", 9) _
                                        & "Notaen sendes bank" _
                                        & New String(" ", 8) _
                                        & "*" _
                                        & vbNewLine _
                                        & "*" _
                                        & New String(" ", 9) _
                                        & "for registrering" _
                                        & New String(" ", 10) _
                                        & "*" _
                                        & vbNewLine _
                                        & New String("*", 37)

                    End If

                    If lEurOnline = True Then
                        txt_XPosten = ""
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    End If

                    rptShopMini = New rptMinikvittering
                    With rptShopMini
                        If kopia Then
                            .lKopia.Visible = True
                            .Dato.Text = VB6.Format(Date.Today, "Short Date")
                        Else
                            .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                        End If
                        .C1.Text = WkrPrint.PrintLine_Renamed(1)
                        .C2.Text = WkrPrint.PrintLine_Renamed(2)
                        .C3.Text = WkrPrint.PrintLine_Renamed(3)
                        .C4.Text = WkrPrint.PrintLine_Renamed(4)
                        .C5.Text = WkrPrint.PrintLine_Renamed(5)
                        .C6.Text = WkrPrint.PrintLine_Renamed(6)
                        .C7.Text = WkrPrint.PrintLine_Renamed(7)
                        .Logo.Image = WkrPrint.LogoType
                        .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                        .Label4.Text = "Kortbetaling"
                        If objPas.ActorID <> GLBPID Then
                            PasVelg((GLBPID), False)
                        End If
                        If objPas.ActorID <> 0 Then
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1
                            .P3.Text = objPas.PasAdr2
                            .P4.Text = (objPas.PasPostNr & " " & objPas.PasPostSted)
                        End If
                        If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                            .Label4.Text = "Kortretur"
                        End If
                        If lRepeat = True Then
                            .Label4.Text = "Annullert kortbet."
                        End If
                        .lblPatAvg.Text = VB6.Format(TempAmount, "##,##0.00")
                        Select Case lCardCounter
                            Case 1 'FEIL i Status
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                            Case 4, 5 'Åpen giro
                                If XPosno = True Then
                                    If XPosno = XPosten Then
                                        .fldKortInfo.Text = txt_XPosten & fld_TerminalText & txt_GiroNotePlace & txt_Signature1 & txt_Signature2 & txt_GiroBanner
                                    End If
                                Else
                                    .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                                End If
                            Case Else
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                        End Select
                        PrintUI.PrintReport(rptShopMini, PrintType.ThermalKvitteringsskriver80mm)
                    End With
                    rptShopMini = Nothing

                End If

            End If
            prnFaktId = 0

        Else
            UserMessage.ShowInformation("Ingenting å skrive ut.")
        End If

        If lRepeat = True Then
            Journal.DefInstance(200, 200).SlettLinje()
        End If

'Resetter reportCAT
reportCAT_RESET:
        GLBCardReceiptType = SpectraReceiptType.CatBothReceipts
        Exit Sub
ERR_Renamed:
        VisErr("PrintCAT")

        rptShopMini = Nothing
    End Sub

    Sub PrintCAT(ByRef sPTType As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        '-----Initialize local variables        
        Dim lCardCounter As Integer
        Dim apenGiro As Boolean
        Dim XPosten As Boolean = True
        Dim XPosno As Boolean
        Dim rsFkarClone As ADODB.Recordset = Nothing
        Dim str_SQL As String = ""
        Dim fld_RiStatusTrans As String = ""
        Dim fld_CatReceipt As String = ""
        Dim fld_TerminalText As String = ""
        Dim txt_GiroNotePlace As String = ""
        Dim txt_Signature1 As String = ""
        Dim txt_Signature2 As String = ""
        Dim txt_CustomerCopy As String = ""
        Dim txt_GiroBanner As String = ""
        Dim txt_XPosten As String = ""
        Dim lSeqNbr As Boolean    'True=SeqNo positive >0
        Dim lRepeat As Boolean    'true = siste transaksjonen er annullert
        Dim lVerifone As Boolean = False
        Dim lEurOnline As Boolean
        Dim TempAmount As Double
        Dim rptShop As rptShopReceipt


        On Error GoTo ERR_Renamed

        If prnFaktId > 0 Then

            ' RefTBID on the journal row holds the CAT row ID; 0 or less prints the receipts
            ' without card data.
            If MainOpus.objJr.rs.Fields("RefTBID").Value > 0 Then
                rsFkarClone = New ADODB.Recordset
                str_SQL = "SELECT * FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value
                rsFkarClone.Open(str_SQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                If Not rsFkarClone.EOF Then
                    fld_RiStatusTrans = IkkeNull(rsFkarClone.Fields("Status").Value)
                    fld_CatReceipt = (IkkeNull(rsFkarClone.Fields("CustomerReceipt").Value))
                    fld_TerminalText = (IkkeNull(rsFkarClone.Fields("ShopReceipt").Value))
                    TempAmount = IkkeNullTall(rsFkarClone.Fields("Total").Value)
                    If rsFkarClone.Fields("Repeat").Value = 1 Then
                        lRepeat = True
                    Else
                        lRepeat = False
                    End If
                    If rsFkarClone.Fields("SequenceNumber").Value > 0 Then
                        lSeqNbr = True
                    Else
                        lSeqNbr = False
                    End If

                    '----------------------
                    If Len(fld_RiStatusTrans) = 3 And IsNumeric(Mid$(fld_RiStatusTrans, 3, 1)) Then
                        ' Only a Status of exactly three characters with a digit in third place is
                        ' parsed; "xA5" gives lCardCounter 5. A third digit of 4 or 5, or any
                        ' second character other than "A", marks an open giro, and
                        ' ClearingCompanyID 1 with 4 or 5 also sets XPosno. Any other Status
                        ' leaves lCardCounter 0 and no giro.
                        lCardCounter = Mid$(fld_RiStatusTrans, 3, 1) 'Antall kvitteringer
                        Select Case lCardCounter
                            Case 4, 5
                                apenGiro = True
                                If rsFkarClone.Fields("ClearingCompanyID").Value = 1 Then
                                    XPosno = True
                                End If
                        End Select
                        Select Case Mid$(fld_RiStatusTrans, 2, 1)
                            Case "A"
                            Case Else
                                apenGiro = True
                        End Select
                    End If

                End If

                ' TerminalType 6 sets lVerifone for the customer receipt and 9 sets lEurOnline for
                ' the shop receipt. Only the PosPay update writes this column, so Spectra rows
                ' carry whatever value the column already holds.
                Select Case IkkeNullInteger(rsFkarClone.Fields("TerminalType").Value)
                    Case 6
                        lVerifone = True
                    Case 9
                        lEurOnline = True
                End Select

                If Not rsFkarClone.State = ObjectStateEnum.adStateClosed Then rsFkarClone.Close()
                rsFkarClone = Nothing

            End If

            ' BBS receipts use a 24-character banner (1 + 4 + 14 + 4 + 1) and get no customer-copy
            ' banner. All others use 37 characters (1 + 11 + 14 + 10 + 1).
            If sPTType = "BBS" Then
                txt_XPosten = New String("*", 24) _
                            & vbNewLine & "*" _
                            & New String(" ", 4) _
                            & "RESERVELØSNING" _
                            & New String(" ", 4) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 24) _
                            & vbNewLine
            Else
                txt_XPosten = New String("*", 37) _
                            & vbNewLine _
                            & "*" _
                            & New String(" ", 11) _
                            & "RESERVELØSNING" _
                            & New String(" ", 10) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 37) _
                            & vbNewLine

                ' 37 characters: 1 + 11 + 15 letters + 9 + 1, matching the banner above.
                txt_CustomerCopy = vbNewLine _
                                & vbNewLine _
                                & New String("*", 37) _
                                & vbNewLine _
                                & "*" _
                                & New String(" ", 11) _
                                & "Kundekvittering" _
                                & New String(" ", 9) _
                                & "*" _
                                & vbNewLine _
                                & New String("*", 37)
            End If


CAT_SKRIV_UT:
            WkrPrint.IniWorker(MainOpus.objJr.rs.Fields("BID").Value, MainOpus.objJr.rs.Fields("RID").Value)

            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyCustomerReceipt Then

                ' The reminder appears only when both receipts will print.
                If apenGiro = True And GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Then
                    UserMessage.ShowInformation("Det vil bli skrevet ut to kvitteringer." & vbCrLf & "Husk signatur og eventuelt kontrollnummer.")
                End If

                Dim rptKvitt As New rptKvittering
                With rptKvitt
                    .IsVerifoneTerminal = lVerifone
                    If kopia Then
                        .lKopia.Visible = True
                        .Dato.Text = VB6.Format(Date.Today, "Short Date")
                    Else
                        .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                    End If
                    .C1.Text = WkrPrint.PrintLine_Renamed(1)
                    .C2.Text = WkrPrint.PrintLine_Renamed(2)
                    .C3.Text = WkrPrint.PrintLine_Renamed(3)
                    .C4.Text = WkrPrint.PrintLine_Renamed(4)
                    .C5.Text = WkrPrint.PrintLine_Renamed(5)
                    .C6.Text = WkrPrint.PrintLine_Renamed(6)
                    .C7.Text = WkrPrint.PrintLine_Renamed(7)
                    .Logo.Image = WkrPrint.LogoType
                    .Spes = Spes
                    .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                    .Label4.Text = "Kortbetaling"
                    ' Loads patient GLBPID when another patient is active, so the receipt names
                    ' the patient of this payment.
                    If objPas.ActorID <> GLBPID Then
                        PasVelg((GLBPID), False)
                    End If
                    If objPas.ActorID <> 0 Then
                        .PasNr.Text = CType(objPas.Code1, String)
                        .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                        .P2.Text = objPas.PasAdr1
                        .P3.Text = objPas.PasAdr2
                        .P4.Text = (objPas.PasPostNr & " " & FinnPoststed(objPas.PasPostNr))
                    End If
                    If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                        .Label4.Text = "Kortretur"
                    End If
                    ' Checked after the refund label, so a cancelled card payment overrides both
                    ' other labels.
                    If lRepeat = True Then
                        .Label4.Text = "Annullert kortbet."
                    End If
                    .CardOK = True 'Kvittering blir ikke skrevet ut uten denne linjen
                    ' Only counter 5 with XPosno wraps the customer receipt in the banner and the
                    ' customer-copy banner; counter 4 prints the plain receipt text.
                    If lCardCounter = 5 And XPosno = True Then
                        .CardReceipt = txt_XPosten & fld_CatReceipt & txt_CustomerCopy
                    Else
                        .CardReceipt = fld_CatReceipt
                    End If
                    If Not sPTType = "BBS" Then
                        ' Non-BBS receipt text is padded to 37 columns. Courier New is
                        ' fixed-width, so the star banners line up only in such a font.
                        .fldKortInfo.Font = New Drawing.Font("Courier New", 5.6!)
                    End If
                    PrintUI.PrintReport(rptKvitt, "Kvittering " & .KvittoNr.Text, PrintType.ThermalKvitteringsskriver80mm)
                End With

            End If

CATut_Butikk:
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyShopReceipt Then
                ' The shop receipt prints only for an open giro, even when GLBCardReceiptType asks
                ' for the shop receipt alone; otherwise nothing prints here.
                If apenGiro = True Then
                    If sPTType = "BBS" Then
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    Else
                        ' Giro and signature texts need a positive SequenceNumber. PosPay rows
                        ' hold the negated sequence number, so for those these stay empty.
                        If lSeqNbr = True Then
                            txt_GiroNotePlace = vbNewLine _
                                                & vbNewLine _
                                                & "Godkjennes for debitering av min" _
                                                & vbNewLine _
                                                & "konto i henhold til ovenstående"
                            ' Each fill-in line is 37 characters wide: 11 label characters plus 26
                            ' underscores here, and 9 plus 28 on the signature line.
                            txt_Signature1 = vbNewLine _
                                            & vbNewLine _
                                            & "NB! MÅ FYLLES UT" _
                                            & vbNewLine _
                                            & vbNewLine _
                                            & "Bankkortets" _
                                            & vbNewLine _
                                            & "kontrollnr:" _
                                            & New String("_", 26)
                            txt_Signature2 = vbNewLine _
                                            & vbNewLine _
                                            & vbNewLine _
                                            & "Signatur:" _
                                            & New String("_", 28)

                            ' Both banner rows come to 37 characters: 1 + 9 + 18 + 8 + 1 and 1 + 9
                            ' + 16 + 10 + 1.
                            txt_GiroBanner = vbNewLine _
                                            & vbNewLine _
                                            & New String("*", 37) _
                                            & vbNewLine _
                                            & "*" _
                                            & New String(" ", 9) _
                                            & "Notaen sendes bank" _
                                            & New String(" ", 8) _
                                            & "*" _
                                            & vbNewLine _
                                            & "*" _
                                            & New String(" ", 9) _
                                            & "for registrering" _
                                            & New String(" ", 10) _
                                            & "*" _
                                            & vbNewLine _
                                            & New String("*", 37)

                        End If

                    End If

                    ' TerminalType 9 prints the shop receipt with terminal text only. Every banner
                    ' and signature block is cleared, including txt_XPosten, which the customer
                    ' receipt above may already have used.
                    If lEurOnline = True Then
                        txt_XPosten = ""
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    End If

                    rptShop = New rptShopReceipt
                    With rptShop
                        If kopia Then
                            .lKopia.Visible = True
                            .Dato.Text = VB6.Format(Date.Today, "Short Date")
                        Else
                            .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                        End If
                        .C1.Text = WkrPrint.PrintLine_Renamed(1)
                        .C2.Text = WkrPrint.PrintLine_Renamed(2)
                        .C3.Text = WkrPrint.PrintLine_Renamed(3)
                        .C4.Text = WkrPrint.PrintLine_Renamed(4)
                        .C5.Text = WkrPrint.PrintLine_Renamed(5)
                        .C6.Text = WkrPrint.PrintLine_Renamed(6)
                        .C7.Text = WkrPrint.PrintLine_Renamed(7)
                        .Logo.Image = WkrPrint.LogoType
                        .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                        .Label4.Text = "Kortbetaling"
                        If objPas.ActorID <> GLBPID Then
                            PasVelg((GLBPID), False)
                        End If
                        If objPas.ActorID <> 0 Then
                            .PasNr.Text = CType(objPas.Code1, String)
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1
                            .P3.Text = objPas.PasAdr2
                            .P4.Text = (objPas.PasPostNr & " " & FinnPoststed(objPas.PasPostNr))
                        End If
                        If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                            .Label4.Text = "Kortretur"
                        End If
                        If lRepeat = True Then
                            .Label4.Text = "Annullert kortbet."
                        End If
                        .lblPatAvg.Text = VB6.Format(TempAmount, "##,##0.00")
                        ' Only counter 4 or 5 with XPosno adds the banner, the control-number line
                        ' and the giro banner. Every other case prints terminal text, the giro
                        ' note and the signature line, which stay empty unless the giro texts were
                        ' filled above.
                        Select Case lCardCounter
                            Case 1 'FEIL i Status
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                            Case 4, 5 'Åpen giro
                                If XPosno = True Then
                                    If XPosno = XPosten Then
                                        .fldKortInfo.Text = txt_XPosten & fld_TerminalText & txt_GiroNotePlace & txt_Signature1 & txt_Signature2 & txt_GiroBanner
                                    End If
                                Else
                                    .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                                End If
                            Case Else
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                        End Select
                        PrintUI.PrintReport(rptShop, "Kvittering2 " & .KvittoNr.Text, PrintType.ThermalKvitteringsskriver80mm)
                    End With
                    rptShop = Nothing
                End If
            End If
            ' Cleared after printing, so a later call without a new prnFaktId only reports that
            ' there is nothing to print.
            prnFaktId = 0

        Else
            UserMessage.ShowInformation("Ingenting å skrive ut.")
        End If

        If lRepeat = True Then
            ' Runs after the receipts are printed, and only when the CAT row was read with Repeat
            ' = 1.
            Journal.DefInstance(200, 200).SlettLinje()
        End If

'Resetter reportCAT
reportCAT_RESET:
        ' Each print that reaches this line restores CatBothReceipts, so a narrower choice applies
        ' to one print only. The error path jumps past this line and leaves the choice in place.
        GLBCardReceiptType = SpectraReceiptType.CatBothReceipts
        Exit Sub
ERR_Renamed:
        VisErr("PrintCAT")

        rptShop = Nothing
    End Sub    '** PrintCAT modCAT


End Module
