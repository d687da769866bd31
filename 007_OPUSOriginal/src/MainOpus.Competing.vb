' Prints receipts for a journal entry and opens the payment, daily settlement and invoicing
' dialogs for the selected patient. LagKvittering reads the current row of the shared objJr
' recordset, chooses a payment label and a print routine from UpgradeSupport.OpusLang and the
' receipt printer format, then writes an audit record. StartBetaling and StartFakturering both run
' DKIsYdernrOK when OpusLang is 2, require a selected patient, build frmFaktKont and refresh the
' dental forms once its dialog closes. The two SettSisteOvfID methods store transfer IDs in the
' AutoReader settings.
Imports System.Runtime.InteropServices
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.GalbemexLink
Imports OPUS.Global
Imports OPUS.Global.OpusGlobalEvents
Imports OPUS.BusinessLogic

Module MainOpus


    ''' <summary>
    ''' Set from the opt argument of StartFakturering before the patient check, so it holds the
    ''' choice of the most recent invoicing call.
    ''' </summary>
    Public FakturaOption As String
    ''' <summary>
    ''' LagKvittering reads Kode, CodeX and RefTBID from the current row of this object's recordset,
    ''' so it must be loaded and positioned on the entry before a receipt is printed.
    ''' </summary>
    Friend objJr As Jr 'TOG 080109

    ''' <summary>
    ''' Given to PrintCAT in place of a payment label when a terminal card payment is printed on a
    ''' full-size printer.
    ''' </summary>
    Public regPayTerminal As String

    ''' <summary>
    ''' LagKvittering calls AddRecord on this with no Nothing check, so it must be assigned before
    ''' any receipt is printed.
    ''' </summary>
    Friend Audit As clsAudit

	''' <summary>
	''' Prints an original or copy receipt, specified (Spes) or not, for entry jrID. Any runtime
	''' error jumps to the handler at the end, which reports it and skips the audit record.
	''' </summary>
	Public Sub LagKvittering(ByVal jrID As Integer, ByVal Spes As Boolean, Optional ByVal kopia As Boolean = False, Optional ByVal bReceiptAgaintInvoice As Boolean = False)
		Dim RtfBetType As modFaktura.EnumPaymentType
		Dim BetType As String
		Dim bSmallPrinter As Boolean

		On Error GoTo LagKvitteringError

		Dim oDefault As New OPUSPrinterSettings

		' Only the receipt profile of the active computer is consulted; if none loads, or its
		' TinyFormat is not Receipt, the full-size layouts are used.
		If oDefault.Load(PrintType.Receipt, OpusGlobal.Instance.ActiveComputer.ComputerID) Then
			If oDefault.TinyFormat = TinyFormat.Receipt Then
				bSmallPrinter = True
			Else
				bSmallPrinter = False
			End If
		Else
			bSmallPrinter = False
		End If


		' Nonpositive IDs leave before printing, so no audit record is written for them.
		If jrID <= 0 Then Exit Sub
		Select Case UpgradeSupport.OpusLang
			Case 1
				' Stored in modFaktura.prnFaktId before printing; PrintSKvitto itself receives
				' only the label and the Spes and kopia flags.
				modFaktura.prnFaktId = jrID
				' Every case tests the same row: Kode 2000, Kode 2100 with CodeX other than 1, or
				' Kode 2100 with CodeX 1; any other Kode prints with an empty label.
				If objJr.rs.Fields("Kode").Value = 2000 Then
					BetType = "Kontant"
					PrintSKvitto(BetType, Spes, kopia)
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
					BetType = "Kort"
					PrintSKvitto(BetType, Spes, kopia)
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then 'CASH
					' The label for Kode 2100 with CodeX 1 depends on the current year: from the
					' threshold year onward the FAKTKVIT_Swish resource is printed, before it the
					' literal Cashkort.
					If Today.Year >= 2023 Then
						BetType = ProjectResources.FAKTKVIT_Swish
						PrintSKvitto(BetType, Spes, kopia)
					Else
						BetType = "Cashkort"
						PrintSKvitto(BetType, Spes, kopia)
					End If
				Else
					BetType = ""
					PrintSKvitto(BetType, Spes, kopia)
				End If

			Case 2
				modFaktura.prnFaktId = jrID
				If objJr.rs.Fields("Kode").Value = 2000 Then
					BetType = "Kontant"
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
					BetType = "Kort"
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then 'CASH
					BetType = "Cashkort"
				Else
					BetType = ""
					' An unmatched Kode also clears bReceiptAgaintInvoice in this case, so
					' PrintDFaktura is not asked for a receipt against an invoice without a
					' payment label.
					bReceiptAgaintInvoice = False
				End If

				' Spes and kopia pick one of four document types; for example Spes True with kopia
				' False gives cKvitSpes, both False gives cKvit.
				If Spes Then
					If kopia = True Then
						modFaktura.PrintDFaktura(modFaktura.prnFaktId, modFaktura.EnumDenType.cKopiSpes, BetType, Nothing, Nothing, Nothing, bReceiptAgaintInvoice, Nothing)
					Else
						modFaktura.PrintDFaktura(modFaktura.prnFaktId, modFaktura.EnumDenType.cKvitSpes, BetType, Nothing, Nothing, Nothing, bReceiptAgaintInvoice, Nothing)
					End If
				Else
					If kopia = True Then
						modFaktura.PrintDFaktura(modFaktura.prnFaktId, modFaktura.EnumDenType.cKopiKvit, BetType, Nothing, Nothing, Nothing, bReceiptAgaintInvoice, Nothing)
					Else
						modFaktura.PrintDFaktura(modFaktura.prnFaktId, modFaktura.EnumDenType.cKvit, BetType, Nothing, Nothing, Nothing, bReceiptAgaintInvoice, Nothing)
					End If
				End If
			' Unlike the other cases, prnFaktId is not set here; jrID goes straight to
			' PrintInvoice, and the payment enum is passed through Val as a number.
			Case 3
				Select Case objJr.rs.Fields("Kode").Value
					Case 2000
						RtfBetType = modFaktura.EnumPaymentType.opEnumCash
					Case 2100
						If IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
							RtfBetType = modFaktura.EnumPaymentType.opEnumCard
						Else
							RtfBetType = modFaktura.EnumPaymentType.opEnumCashCard
						End If
				End Select

				If Spes Then
					If kopia = True Then
						PrintInvoice(jrID, My.Enums.EnumInvoiceType.opEnumReceiptCopySpecified, Val(RtfBetType), Nothing, 0, Nothing)
					Else
						PrintInvoice(jrID, My.Enums.EnumInvoiceType.opEnumReceiptOriginalSpecified, Val(RtfBetType), Nothing, 0, Nothing)
					End If
				Else
					If kopia = True Then
						PrintInvoice(jrID, My.Enums.EnumInvoiceType.opEnumReceiptCopy, Val(RtfBetType), Nothing, 0, Nothing)
					Else
						PrintInvoice(jrID, My.Enums.EnumInvoiceType.opEnumReceiptOriginal, Val(RtfBetType), Nothing, 0, Nothing)
					End If
				End If
			Case 4
				modFaktura.prnFaktId = jrID
				If objJr.rs.Fields("Kode").Value = 2000 Then
					If bSmallPrinter = True Then
						BetType = "Staðgreitt"
						PrintMiniKvitteringIs(BetType, Spes, kopia)
					Else
						BetType = "Staðgreitt"
						PrintKvitteringIs(BetType, Spes, kopia)
					End If
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
					' A nonzero RefTBID sends the card payment to the CAT printouts; the mini
					' version gets a label while PrintCAT gets regPayTerminal instead.
					If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
						If bSmallPrinter = True Then
							BetType = "Greiðslukort"
							PrintMiniCAT(BetType, Spes, kopia)
						Else
							PrintCAT(regPayTerminal, Spes, kopia)
						End If
					Else
						If bSmallPrinter = True Then
							BetType = "Greiðslukort"
							PrintMiniKvitteringIs(BetType, Spes, kopia)
						Else
							BetType = "Greiðslukort"
							PrintKvitteringIs(BetType, Spes, kopia)
						End If
					End If
				Else
					If objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then 'CASH
						If bSmallPrinter = True Then
							BetType = "Cashkort"
							PrintMiniKvitteringIs(BetType, Spes, kopia)
						Else
							BetType = "Cashkort"
							PrintKvitteringIs(BetType, Spes, kopia)
						End If
					Else
						If bSmallPrinter = True Then
							BetType = ""
							PrintMiniKvitteringIs(BetType, Spes, kopia)
						Else
							BetType = ""
							PrintKvitteringIs(BetType, Spes, kopia)
						End If
					End If
				End If
			' The PrintKwtReceipt layout is used whatever the printer size, except PrintCAT for
			' card payments with a nonzero RefTBID.
			Case 5
				modFaktura.prnFaktId = jrID
				If objJr.rs.Fields("Kode").Value = 2000 Then
					BetType = "Cash"
					PrintKwtReceipt(BetType, Spes, kopia)
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
					If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
						PrintCAT(regPayTerminal, Spes, kopia)
					Else
						BetType = "Kortbetaling" 'nCardType
						PrintKwtReceipt(BetType, Spes, kopia)
					End If
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then 'CASH
					BetType = "Cashkort"
					PrintKwtReceipt(BetType, Spes, kopia)
				Else
					BetType = ""
					PrintKwtReceipt(BetType, Spes, kopia)
				End If
			Case Else
				modFaktura.prnFaktId = jrID
				Dim PaymentCode As Integer = objJr.rs.Fields("Kode").Value
				Dim CodeX As Integer = IkkeNullTall(objJr.rs.Fields("CodeX").Value)


				' Each payment kind uses the mini layout when bSmallPrinter is set and the full
				' layout otherwise; for example Kode 2000 on a receipt-format printer goes to
				' PrintMiniKvittering with Kontant.
				If objJr.rs.Fields("Kode").Value = 2000 Then
					If bSmallPrinter = True Then
						BetType = "Kontant"
						PrintMiniKvittering(BetType, Spes, kopia)
					Else
						BetType = "Kontant"
						PrintKvittering(BetType, Spes, kopia)
					End If
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) <> 1 Then
					If IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
						If bSmallPrinter = True Then
							BetType = "Kortbetaling"
							PrintMiniCAT(BetType, Spes, kopia)
						Else
							PrintCAT(regPayTerminal, Spes, kopia)
						End If
					Else
						If bSmallPrinter = True Then
							BetType = "Kortbetaling" 'nCardType
							PrintMiniKvittering(BetType, Spes, kopia)
						Else
							BetType = "Kortbetaling" 'nCardType
							PrintKvittering(BetType, Spes, kopia)
						End If
					End If
				ElseIf objJr.rs.Fields("Kode").Value = 2100 And IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then 'CASH
					If bSmallPrinter = True Then
						BetType = "Cashkort"
						PrintMiniKvittering(BetType, Spes, kopia)
					Else
						BetType = "Cashkort"
						PrintKvittering(BetType, Spes, kopia)
					End If
				Else
					If bSmallPrinter = True Then
						BetType = "" 'nCardType
						PrintMiniKvittering(BetType, Spes, kopia)
					Else
						BetType = "" 'nCardType
						PrintKvittering(BetType, Spes, kopia)
					End If
				End If
		End Select


		' Reached after any case prints: kopia chooses between the PrintReceiptCopy and
		' PrintReceipt events, while Spes only changes the message text, which ends with the
		' patient ID GLBPID.
		If kopia Then
			If Spes Then
				Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceiptCopy, clsAudit.AuditSeverity.Low, "Print Spec ReceiptCopy PatientID " & UpgradeSupport.GLBPID, False)
			Else
				Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceiptCopy, clsAudit.AuditSeverity.Low, "Print Unspec ReceiptCopy PatientID " & UpgradeSupport.GLBPID, False)
			End If
		Else
			If Spes Then
				Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceipt, clsAudit.AuditSeverity.Low, "Print Spec Receipt PatientID " & UpgradeSupport.GLBPID, False)
			Else
				Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, jrID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceipt, clsAudit.AuditSeverity.Low, "Print Unspec Receipt PatientID " & UpgradeSupport.GLBPID, False)
			End If
		End If


		Exit Sub
' Errors are reported with the method name; since the audit block is skipped, a failed print
' leaves no audit record.
LagKvitteringError:
		VisErr("MainOpus, LagKvittering")
	End Sub
	''' <summary>
	''' Numeric REGNSKAP globals are set to 0 and GlbPurrStreng to an empty string.
	''' </summary>
	Public Sub ResettPurrGlobale()
		REGNSKAP.GlbSpmHverGang = 0
		REGNSKAP.GlbBrukPurregebyr = 0
		REGNSKAP.GlbGebyr = 0
		REGNSKAP.GlbPurrStreng = ""
		REGNSKAP.GlbPurrAvbrutt = 0
	End Sub

	''' <summary>
	''' Saves ID as LastTransferID in the AutoReader settings; the SecondFile variant below keeps
	''' its own value, so each of the two files is tracked separately.
	''' </summary>
	Public Sub SettSisteOvfID(ByVal ID As Integer)
		Call OpusGlobal.Instance.Setting.SaveSetting(SettingType.AutoReader, SettingAutoReader.LastTransferID, ID)
	End Sub

	Public Sub SettSisteOvfIDSecondFile(ByVal ID As Integer)
		Call OpusGlobal.Instance.Setting.SaveSetting(SettingType.AutoReader, SettingAutoReader.LastTransferIDSecondFile, ID)
	End Sub

	''' <summary>
	''' Disposed only after the modal dialog returns.
	''' </summary>
	Public Sub StartAvtrykk()
		Dim Avtrykkform As New Avtrykk

        Avtrykkform.ShowDialog()
        Avtrykkform.Dispose()
    End Sub


	''' <summary>
	''' Opens frmFaktKont in payment mode; UseCard is handed to the form as bUseCard before FormLoad
	''' runs.
	''' </summary>
	Public Sub StartBetaling(Optional ByVal UseCard As Boolean = False)
		'Fra meny
		On Error GoTo Main_StartBetaling_Error

		If UpgradeSupport.OpusLang = 2 AndAlso Not DKIsYdernrOK() Then
			Exit Sub
		End If

		If Not CheckIfPatientIsSelected() Then
			Exit Sub
		End If


		Dim Kont As New frmFaktKont
		Kont.bUseCard = UseCard
		Kont.FormLoad()
		' A form already disposed after FormLoad is not shown and nothing further happens.
		If Kont.IsDisposed() Then Exit Sub


		Dim bDeliver As Boolean
		If UpgradeSupport.OpusLang = 4 Then
			bDeliver = UseCard
		Else
			bDeliver = True
		End If

		' The same form serves invoicing, so payment mode hides the invoicing controls; DelbetPB
		' is shown only when OpusLang is neither 2 nor 4, and pbBetal is left untouched when
		' OpusLang is 4.
		Kont.chkSpes.Enabled = True
		Kont.Optbet(1).Visible = True
		Kont.Optbet(2).Visible = True

		Kont.cboType.Visible = False
		Kont.cmdGet.Visible = False
		If Not UpgradeSupport.OpusLang = 2 And Not UpgradeSupport.OpusLang = 4 Then Kont.DelbetPB.Visible = True
		Kont.ForskuddPB.Visible = True
		If UpgradeSupport.OpusLang <> 4 Then
			Kont.pbBetal.Visible = bDeliver
		End If
		Kont.chkJr.Visible = False
		Kont.lbl.Visible = False
		Kont.picD.Visible = False
		Kont.pbAkonto.Visible = False
		Kont.pbBetAvt.Visible = False
		Kont.pbOK.Visible = False
		Kont.btnInvoiceExport.Visible = False
		Kont.chkFaktGebyr.Visible = False
		Kont.Text = LoadResString(402)   '= Betaling
		' With a zero or empty amount, the patient's undeleted Betaling rows with nonzero RestBel
		' are counted; if there are any, the user gets a Yes/No/Cancel question. Cancel disposes
		' the form and leaves, Yes disposes it and opens InngGiro2, and No falls through to the
		' payment dialog.
		If Kont.lBel.Text = "0" Or Kont.lBel.Text = "0,00" Or Kont.lBel.Text = "" Then
            If Val(sqlGet("Select count(*) from Betaling where  " & _
                "Betaling.Slettet = 0 And " & _
                "Betaling.RestBel <> 0 AND " & _
                "Betaling.PID = " & UpgradeSupport.GLBPID, True, Nothing)) > 0 Then

                Dim result As System.Windows.Forms.DialogResult = UserMessage.ShowQuestionCancel(LoadResString(1220) + vbCrLf + vbCrLf + _
                                                                LoadResString(1222) + vbCrLf + _
                                                                LoadResString(1223) + vbCrLf + vbCrLf + _
                                                                LoadResString(1224) + vbCrLf + vbCrLf + _
                                                                LoadResString(1225))

                If result = Windows.Forms.DialogResult.Cancel Then
                    Kont.Dispose()
                    Kont = Nothing

                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    Kont.Dispose()
                    Kont = Nothing

                    UserMessage.ShowInformation(LoadResString(1221))

                    Dim frmInnbetaling As New InngGiro2
                    frmInnbetaling.ShowDialog()
                    frmInnbetaling.Dispose()

                    Exit Sub
                End If
            End If
		End If



		Kont.ShowDialog()
		Kont.Dispose()

        ' Runs only when the payment dialog was shown; the early exits above skip this refresh.
        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)

		'UPGRADE_NOTE: Object Kont may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Kont = Nothing

		Exit Sub
' Err is cleared after reporting, so the failure is not passed on to the caller.
Main_StartBetaling_Error:
		VisErr("MainOpus, StartBetaling")
		Err.Clear()
	End Sub

	''' <summary>
	''' Opens frmOmsetn as an MDI child without the patient or DKIsYdernrOK checks that payment and
	''' invoicing perform.
	''' </summary>
	Public Sub StartDagsoppgjør()
		'Fra meny

		OpenMDIChild(New frmOmsetn())
    End Sub

	''' <summary>
	''' Opens frmFaktKont in invoicing mode by setting bFakturering before FormLoad.
	''' </summary>
	Public Sub StartFakturering(ByVal opt As String)
		Dim frmFaktura As frmFaktKont


		If UpgradeSupport.OpusLang = 2 AndAlso Not DKIsYdernrOK() Then
			Exit Sub
		End If

		'Hvilken faktura type - legemiddel eller ordinær eller ortodonti
		FakturaOption = opt

		If Not CheckIfPatientIsSelected() Then
			Exit Sub
		End If

		frmFaktura = New frmFaktKont
		frmFaktura.bFakturering = True
		frmFaktura.FormLoad()
		' A form disposed during FormLoad is never shown, and the dental forms are not refreshed.
		If frmFaktura.IsDisposed() Then Exit Sub

		frmFaktura.ShowDialog()
		frmFaktura.Dispose()


        ' Runs after the invoicing dialog closes; the early returns above skip it.
        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)

    End Sub

End Module
