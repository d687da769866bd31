' Runs the economy transfer for the active company (pubCID). It asks for confirmation unless the
' export is automatic, then picks one path by accounting type. Those paths either send pending
' EcoExportItem rows per financial year through MainWebService.WriteSIETransactionFile, gather
' turnover with HentData and print it, write a fixed-format text file, or build an SIE file with
' CreateEconomyFile. The ProgRegn9, President/ProgRegn5 and Sie paths write through a second ADO
' connection, AdoConExp, whose transaction state lives in the form fields bTransactionStarted and
' President and the local CreateTrans; the exits below roll it back or commit it and then close
' it. Paths that don't exit early meet at TransferWasOK, where a positive x means success.
' ErrHandler closes the recordset and, when ProgRegn9, President or OpusLang = 1 holds, rolls
' back.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Data
Imports System.Linq
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports OPUS.Data.DataKonv
Imports OPUS.DataAccess.Main
Imports OPUS.DataAccess.Main.Common
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation
Imports OPUS.Resources
Imports OPUS.UI.General
Imports ADODB
Imports OPUS.Preferences
Imports OPUS.Global.SystemSettings
Imports OPUS.Common.Logging
Imports OPUS.BusinessLogic.DA

#End Region

Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase

#Region "Private Methods"

#End Region

	''' <summary>
	''' x carries the result through the branches: HentData, CreateEconomyFile and TransferGalbemex
	''' store into it, and TransferWasOK treats x &gt; 0 as success. For ProgRegn1 and ProgRegn5, x
	''' is then saved as the last transfer ID. For ProgRegn9 it is the highest Journal ID stamped
	''' with the export. The web-service paths exit before TransferWasOK.
	''' </summary>
	Private Sub Transfer()
		Dim forsteDato, sisteDato As Date
		Dim lngOvfId As Integer
		Dim pasientFakturert As Boolean
		Dim CreateTrans As Boolean
		Dim HentedeKonto As Integer
		Dim x As Integer
		Dim WriteLine As Boolean
		Dim FornyOvfFil As Boolean
		Dim lf As Integer
		Dim f_dato, t_dato, espaDate As DateTime
		Dim ExtCondi As Long
		Dim CreateFlag As Boolean
		Dim CheckDate As Short
		Dim ExportDate As DateTime
		Dim sql, ExtractBarTekst As String
		Dim ExtractFormat As ExternalServiceTypeID
		Dim sieResult As Short
		Dim ora As ADODB.Recordset
		Dim OvfID As Integer
		Dim lastEcoExportID As Long
		Dim questionResult As Windows.Forms.DialogResult
		Dim Upassw As OPUS_PW_Type
		Dim accountsAfterTransfer As clsAccounts
		Dim journalSql As String
		Dim rsJournal As ADODB.Recordset

		Dim sisteOvfTxt As String

		' A new OpusSetting is built on each call. Setting 9000/13 for this computer is the path
		' of the transfer file, which ProgRegn1 checks with Dir and writes with FileOpen. An empty
		' value blocks the transfer unless the accounting type is one of those tested below.
		_opusSetting = New OPUS.Global.OpusSetting(False)

		sisteOvfTxt = CStr(_opusSetting.GetSetting(9000, 13, OPUS.Global.OpusGlobal.Instance.ActiveComputer.ComputerID, OPUS.Main.SettingType.ComputerSetting))

		' The handler is armed only after the setting is read, so a failure in GetSetting goes to
		' the caller instead of ErrHandler.
		On Error GoTo ErrHandler

		Dim differentYearThanLastTransfer As Boolean = False
		Dim lastReportTransferedFinancialYearTo As DateTime? = Nothing
		Dim lastReportTransferedFinancialYearFrom As DateTime? = Nothing
		Dim hasCostCenterFromSieAnalys1 As Boolean = False
		Dim accountsForPresident As New clsAccounts
		Dim country As Long

		' For President, the SieXML flag on the company's accounts decides
		' differentYearThanLastTransfer, which chooses both the question text and the web-service
		' path; the object is then released. For Sie the loaded object is kept, because its
		' FinancialYearFrom is read later.
		If IsEconomyTypePresident() Then
			With accountsForPresident
				.GetByAccountingID(pubCID)
				differentYearThanLastTransfer = accountsForPresident.SieXML
				accountsForPresident = Nothing
			End With
		ElseIf IsEconomyTypeSie() Then
			With accountsForPresident
				.GetByAccountingID(pubCID)
				' Cost centres count only when extended Sie is on; when set, the SIE export stops
				' unless HasExtendedSieCostCenters returns True.
				If accountsForPresident.ExtendedSie Then
					hasCostCenterFromSieAnalys1 = accountsForPresident.CostCenter
				End If
			End With
		End If

		Dim msgText As String

		' Without a transfer-file path, only the listed accounting types may go on; any other case
		' shows warning 3360 and calls SettOvfFil.
		If sisteOvfTxt <> "" OrElse IsEconomyTypePresident() OrElse ProgRegn5() OrElse objNet.REGNSKAP = 7 OrElse IsEconomyTypeSie() OrElse ProgRegn9() OrElse ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren() Then
			If IsEconomyTypePresident() And differentYearThanLastTransfer Then
				msgText = "Vill du skicka omsättningsrapporten till Praktikertjänst AB för bokföring?"
			Else
				msgText = LoadResString(3352)
			End If

			' An automatic export shows no dialog and questionResult keeps its default value, so
			' the next test relies on IsAutomaticEcoExport alone.
			If IsAutomaticEcoExport = False Then
				questionResult = UserMessage.ShowQuestion(msgText)
			End If

			If IsAutomaticEcoExport OrElse questionResult = Windows.Forms.DialogResult.Yes Then
				' Every confirmed run starts with this box unchecked; ProgRegn1 checks it again
				' before its HentData call.
				chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

				If ProgRegn10() Then
					' ProgRegn10 calls OpenEvlevan only when the cash diary is not used, and
					' ignores its result.
					If GlbUseKasseDagbok = False Then OpenEvlevan(True, True)
					' Only rows not yet exported (Exported_ID IS NULL) for the company are read.
					' They are ordered newest RegDate first, so the first row tells whether
					' anything was registered today. The LEFT JOIN keeps items without an
					' EcoExport row, whose financial-year columns are then NULL.
					sql = "SELECT EcoExportItemID, RegDate, EcoExport_ID, FinancialYearFrom, FinancialYearTo " & _
					   "FROM EcoExportItem LEFT JOIN EcoExport " & _
					   "On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID " & _
					   "WHERE Company_ID = " & pubCID & " " & "AND Exported_ID IS NULL " & _
					   "ORDER BY RegDate DESC"

					ora = New ADODB.Recordset
					' A client-side static cursor is needed for the Sort applied below and for
					' MoveFirst after the first row has been read.
					ora.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					ora.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

					' CheckDate becomes 1 when the newest row is from today and 2 when it is
					' older; it stays 0 when there are no rows.
					If Not ora.EOF Then
						If DateDiff(DateInterval.Day, CDate(ora.Fields("RegDate").Value), Today) = 0 Then
							CheckDate = 1 'transactions exists for today
						Else
							CheckDate = 2 'transactions not exist for today
						End If
						CreateFlag = True
					End If
					' With no rows only a warning is shown. CreateFlag stays False, so the loop is
					' skipped, but the recordset is still closed and the audit record written.
					If CheckDate = 1 Then
						CreateFlag = True
					ElseIf CheckDate = 2 Then
						If GlbUseKasseDagbok Then
							' Yes abandons the run so the cash diary can be filled first; No
							' exports the older rows anyway.
							If UserMessage.ShowWarningQuestion("Det er ikke foretatt overføring til kassadagboken i dag. Vil du avbryte for å overføre til kassadagboken først?") = Windows.Forms.DialogResult.Yes Then
								Exit Sub
							Else
								CreateFlag = True
							End If
						Else
							CreateFlag = True
						End If
					Else
						If GlbUseKasseDagbok Then
							UserMessage.ShowWarning(Me, "Det finnes ingen transaksjoner å overføre til driftsregnskapet i kassadagboken." & vbNewLine & "Foreta evt. først en overføring til kassadagboken.")
						Else
							UserMessage.ShowWarning(Me, LoadResString(3358))
						End If
					End If

					If CreateFlag Then
						' Sorting by financial year groups the rows, so the loop can spot a new
						' year by comparing each row with the dates kept from the previous row.
						ora.Sort = "FinancialYearFrom ASC, FinancialYearTo ASC, RegDate ASC"
						ora.MoveFirst()
						Do While Not ora.EOF
							' f_dato and t_dato start at the default Date, so the first row always
							' exports. A later row exports only when both its From and its To
							' differ in days from the previous row. For example, rows A
							' (2023-01-01..2023-12-31), B (same) and C (2024-01-01..2024-12-31)
							' give calls for A and C only. Boolean And Long is a bitwise And here,
							' non-zero only when both differences are non-zero.
							If CBool(DateDiff(DateInterval.Day, f_dato, CDate(ora.Fields("FinancialYearFrom").Value))) And DateDiff(DateInterval.Day, t_dato, CDate(ora.Fields("FinancialYearTo").Value)) Then
								If IsBellaren() Then
									ExtractFormat = ExternalServiceTypeID.Bellaren_20
								ElseIf ProgRegn11() Then
									ExtractFormat = ExternalServiceTypeID.CM_Connect_ECO
								Else
									ExtractFormat = ExternalServiceTypeID.XML_BAS
								End If
								' The text is cleared before each call and read afterwards as a
								' message for result 0, so text from the previous year cannot be
								' shown again.
								ExtractBarTekst = ""
								sieResult = _opusGlobal.MainWebService.WriteSIETransactionFile(pubCID, CDate(ora.Fields("FinancialYearFrom").Value), CDate(ora.Fields("FinancialYearTo").Value), False, True, False, 0, "", "", ExtractFormat, ExtractBarTekst)
								' Negative results are error codes, each with a fixed message.
								' -1000 means there is nothing to transfer and 0 is success; any
								' unknown code is shown with its number.
								Select Case sieResult
									Case -1000
										If GlbUseKasseDagbok Then
											UserMessage.ShowWarning(Me, "Det finns inga linjer i kassadagbok att överföra till driftsregnskap." & vbNewLine & "Gör först en överföring till kassadagbok.")
										Else
											UserMessage.ShowWarning(Me, LoadResString(3358))
										End If
									Case -1001
										UserMessage.ShowError(Me, "Det er ikke angitt mappe for lagring av eksportfilen")
									Case -1002
										UserMessage.ShowError(Me, "Kan ikke opprette ID til filen")
									Case -1003
										UserMessage.ShowError(Me, "Feil ved skriving av XML-fil til disken")
									Case -1004
										UserMessage.ShowError(Me, "Kan ikke hente filnavn")
									Case -1005
										UserMessage.ShowError(Me, "Feil ved lesing for eksport")
									Case -1006
										UserMessage.ShowError(Me, "Feil ved oppdatering av Exported_ID")
									Case -1007
										UserMessage.ShowError(Me, "Feil ved lesing for å hente neste FileNo i FileEcoExport")
									Case -1008
										UserMessage.ShowError(Me, "Feil ved oppdatering av FileEcoExport")
									Case -1009
										UserMessage.ShowError(Me, "Brukeren har avbrutt operasjonen")
									Case -1020
										UserMessage.ShowError(Me, "Cannot retrieve the external service data")
									Case 0
										If Not String.IsNullOrWhiteSpace(ExtractBarTekst) Then
											UserMessage.ShowWarning(Me, ExtractBarTekst)
										Else
											UserMessage.ShowInformation(Me, LoadResString(9246))
										End If
									Case Else
										UserMessage.ShowError(Me, "Fel " & CStr(sieResult))
								End Select

								' The first non-zero result stops the remaining financial years;
								' files already written for earlier years are not undone here.
								If sieResult <> 0 Then Exit Do
							End If

							' The previous-row dates are updated for every row, exported or not,
							' so further rows of the same year are skipped.
							f_dato = CDate(ora.Fields("FinancialYearFrom").Value)
							t_dato = CDate(ora.Fields("FinancialYearTo").Value)
							ora.MoveNext()
						Loop
					End If

					' Once past the checks above, this path ends here with an audit record
					' whatever the service returned, and never reaches TransferWasOK.
					ora.Close()
					ora = Nothing
					MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
					Exit Sub
				ElseIf IsEconomyTypePresident() AndAlso differentYearThanLastTransfer OrElse ProgRegn11() OrElse IsBellaren() Then

					' Without the cash diary, OpenEvlevan(False, True) runs first; only a result
					' of -1 leads to the password check, and any other value continues.
					If GlbUseKasseDagbok = False Then
						Dim res As Integer = OpenEvlevan(False, True)
						If res = -1 Then
							Select Case True
								Case EgetOpt.Checked
									Upassw = OPUS_PW_Type.cPW_CompanyWorker
								Case FellesOpt.Checked
									Upassw = OPUS_PW_Type.cPW_Company
								Case KlinikkOpt.Checked
									Upassw = OPUS_PW_Type.cPW_Company
							End Select
							' A password is asked for only when OpenEvlevan returned -1. The Eget
							' option needs the worker password; Felles and Klinikk need the
							' company password.
							If CheckPassword(Upassw, -1, "-1", -1, "-1") = False Then
								' The cursor is reset before the message because the run stops
								' here.
								Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
								UserMessage.ShowInformation("Funktionen avbruten. För att skicka omsättningsrapport/bokföring till LANVIVIO måste även ev lösenord för ekonomi anges.")
								Exit Sub
							End If
						End If
					End If

					If ProgRegn11() OrElse IsBellaren() Then
						' ProgRegn11 and Bellaren reload the company accounts, because the
						' financial-year bounds select which bank payments are untransferred.
						accountsForPresident.GetByAccountingID(pubCID)
						If IsAutomaticEcoExport And IsBellaren() Then
							' For automatic Bellaren export, an unset financial year start
							' ends the run, since earlier-year payments are selected relative
							' to that date.
							If accountsForPresident.FinancialYearFrom = Nothing Then
								DisplayOrLogExportMessage(ProjectResources.frmOmsetn_FinancialYearIsMissing, True, False)
								Exit Sub
							End If
						End If
						' Payments from before the financial year are exported first, over the
						' whole calendar year of the first row's RefDato. For example, RefDato
						' 2022-11-15 gives 2022-01-01 to 2022-12-31. CheckDate = 3 then marks this
						' extra export, so the today check below is skipped and the export loop
						' still runs.
						Dim untransferedBankPayments As DataSet = GetUntransferedBankPaymentsFromPreviousYear(accountsForPresident.FinancialYearFrom)
						If untransferedBankPayments.Tables(0).Rows.Count > 0 Then
							Dim refDate As DateTime = CDate(untransferedBankPayments.Tables(0).Rows(0)("RefDato"))
							Dim fromDate As New DateTime(refDate.Year, 1, 1)
							Dim toDate As New DateTime(refDate.Year, 12, 31)
							CreateExportOfUntransferedRows(untransferedBankPayments, fromDate, toDate)
							CheckDate = 3
						End If

						' Untransferred payments of the current year become export rows bounded by
						' the account's financial year.
						untransferedBankPayments = GetUntransferedBankPayments()
						If untransferedBankPayments.Tables(0).Rows.Count > 0 Then
							CreateExportOfUntransferedRows(untransferedBankPayments, accountsForPresident.FinancialYearFrom, accountsForPresident.FinancialYearTo)
						End If
					End If

					' The rows are re-read because export rows may have been created just above;
					' the filter and newest-first order match the ProgRegn10 query.
					sql = "SELECT EcoExportItemID, RegDate, EcoExport_ID, FinancialYearFrom, FinancialYearTo " & _
					   "FROM EcoExportItem LEFT JOIN EcoExport " & _
					   "On EcoExportItem.EcoExport_ID = EcoExport.EcoExportID " & _
					   "WHERE Company_ID = " & pubCID & " " & "AND Exported_ID IS NULL " & _
					   "ORDER BY RegDate DESC"

					ora = New ADODB.Recordset
					ora.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					ora.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

					' And evaluates both sides; a CheckDate of 3 is kept, so the previous-year
					' export is not overridden by the today check.
					If Not ora.EOF And CheckDate <> 3 Then
						If DateDiff(DateInterval.Day, CDate(ora.Fields("RegDate").Value), Today) = 0 Then
							CheckDate = 1 'transactions exists for today
						Else
							CheckDate = 2 'transactions not exist for today
						End If
						CreateFlag = True
					End If
					If CheckDate = 1 Then
						CreateFlag = True
					ElseIf CheckDate = 2 Then
						If GlbUseKasseDagbok Then
							' An automatic export cannot ask, so with the cash diary in use and
							' nothing registered today it logs a message and stops.
							If IsAutomaticEcoExport Then
								DisplayOrLogExportMessage(ProjectResources.frmOmsetn_NotTransferredTransactionsToCashDiaryExist, False, False)
								Exit Sub
							ElseIf UserMessage.ShowWarningQuestion(ProjectResources.frmOmsetn_NoTransferToCashDiaryToday) = Windows.Forms.DialogResult.Yes Then
								Exit Sub
							Else
								CreateFlag = True
							End If
						Else
							CreateFlag = True
						End If
					ElseIf CheckDate <> 3 Then
						' Reached only with no pending rows and no previous-year export.
						If GlbUseKasseDagbok Then
							DisplayOrLogExportMessage(ProjectResources.frmOmsetn_NoTransactionToTransferToCashDiary, True, False)
						Else
							DisplayOrLogExportMessage(LoadResString(3358), True, False)
						End If
					End If

					' After a previous-year export the loop is forced even without rows from
					' today, and a message says data lies outside the financial year.
					If CheckDate = 3 AndAlso (ProgRegn11() OrElse IsBellaren()) Then
						DisplayOrLogExportMessage(ProjectResources.frmOmsetn_DataOutsideFinancialYear, False, False)
						CreateFlag = True
					End If

					If CreateFlag Then
						ora.Sort = "FinancialYearFrom ASC, FinancialYearTo ASC, RegDate ASC"
						ora.MoveFirst()
						Do While Not ora.EOF
							'Existing row filter + data transfered in past and current year
							Dim financialYearToLine As New DateTime
							' The LEFT JOIN can give a NULL FinancialYearTo. The line then keeps
							' the default DateTime, which is also sent to the service as the end
							' date.
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then financialYearToLine = CDate(ora.Fields("FinancialYearTo").Value)

							' A row exports when its From differs from the previous row's From,
							' and either no previous To is known or its To differs too. No
							' previous To is known on the first row or after a NULL To.
							' CDate("00:00:00") equals the default DateTime.
							If CBool(DateDiff(DateInterval.Day, f_dato, CDate(ora.Fields("FinancialYearFrom").Value))) And _
							(t_dato = CDate("00:00:00") Or (t_dato <> CDate("00:00:00") And DateDiff(DateInterval.Day, t_dato, financialYearToLine))) Then
								If IsBellaren() Then
									ExtractFormat = ExternalServiceTypeID.Bellaren_20
								ElseIf ProgRegn11() Then
									ExtractFormat = ExternalServiceTypeID.CM_Connect_ECO
								Else
									ExtractFormat = ExternalServiceTypeID.XML_BAS
								End If

								Dim clinicNo As Integer = -1
								' The clinic number of the active business goes to the service
								' with the active user's full name and personal identity number.
								' This call passes the flags True, False, True, where the
								' ProgRegn10 call passes False, True, False.
								Int32.TryParse(_opusGlobal.ActiveBusiness.ClinicNo, clinicNo)

								ExtractBarTekst = ""
								sieResult = _opusGlobal.MainWebService.WriteSIETransactionFile(
									pubCID, CDate(ora.Fields("FinancialYearFrom").Value), financialYearToLine, True, False, True, clinicNo,
									_opusGlobal.ActiveUser.FullName, _opusGlobal.ActiveUser.PersonalIdentityNumber, ExtractFormat, ExtractBarTekst)

								' Each result fills exactly one of three texts: an error for
								' logging, a success text or a warning. -1 (report created but not
								' transferred) counts as success, and -1010 counts as a warning.
								Dim logBarTekst As String = ""
								Dim displayMessageOnSuccess As String = ""
								Dim displayMessageOnWarning As String = ""

								Select Case sieResult
									Case -1000
										If GlbUseKasseDagbok Then
											displayMessageOnWarning = "Det finns inga linjer i kassadagbok att överföra till driftsregnskap." & vbNewLine & "Gör först en överföring till kassadagbok."
										Else
											displayMessageOnWarning = LoadResString(3358)
										End If
									Case -1001
										logBarTekst = "Det er ikke angitt mappe for lagring av eksportfilen"
									Case -1002
										logBarTekst = "Kan ikke opprette ID til filen"
									Case -1003
										logBarTekst = "Feil ved skriving av XML-fil til disken"
									Case -1004
										logBarTekst = "Kan ikke hente filnavn"
									Case -1005
										logBarTekst = "Feil ved lesing for eksport"
									Case -1006
										logBarTekst = "Feil ved oppdatering av Exported_ID"
									Case -1007
										logBarTekst = "Feil ved lesing for å hente neste FileNo i FileEcoExport"
									Case -1008
										logBarTekst = "Feil ved oppdatering av FileEcoExport"
									Case -1009
										logBarTekst = "Brukeren har avbrutt operasjonen"
									Case -1010
										displayMessageOnWarning = "Omsättningsrapporten är skapad och kan ha skickats, vänligen kontrollera detta med Praktikertjänst. Om rapporten inte är överförd till Praktikertjänst, använd 'Historik' knappen för att skicka rapporten på nytt."
									Case -1020
										logBarTekst = "Cannot retrieve the external service data"
									Case -1
										displayMessageOnSuccess = "Omsetningsrapport/kasse er opprettet men ikke overført."
									Case 0
										If Not String.IsNullOrWhiteSpace(ExtractBarTekst) Then
											displayMessageOnWarning = ExtractBarTekst
										Else
											displayMessageOnSuccess = "Omsetningsrapport/kasse er overført."
										End If
									Case Else
										logBarTekst = "Fel " & CStr(sieResult)
								End Select

								' Errors are passed with the third flag True, success with both
								' flags False and warnings with the second flag True. Unlike the
								' ProgRegn10 loop, a failure does not stop later years.
								If Not String.IsNullOrEmpty(logBarTekst) Then
									DisplayOrLogExportMessage(logBarTekst, False, True)
								ElseIf Not String.IsNullOrEmpty(displayMessageOnSuccess) Then
									DisplayOrLogExportMessage(displayMessageOnSuccess, False, False)
								Else
									DisplayOrLogExportMessage(displayMessageOnWarning, True, False)

								End If

							End If

							f_dato = CDate(ora.Fields("FinancialYearFrom").Value)
							' A NULL To resets t_dato to the default, so the next row is judged on
							' its From alone.
							If Not IsDBNull(ora.Fields("FinancialYearTo").Value) Then
								t_dato = CDate(ora.Fields("FinancialYearTo").Value)
							Else
								t_dato = New DateTime()
							End If
							ora.MoveNext()
						Loop
					End If

					' Like the ProgRegn10 path, this one closes, audits and exits without reaching
					' TransferWasOK.
					ora.Close()
					ora = Nothing
					MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
					Exit Sub
				ElseIf ProgRegn9() Then
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

					' HentSisteOvfID gives the last transfer ID. FinnOvfDatoer's Boolean result
					' decides whether there is anything to transfer; without it, warning 3358 ends
					' the run.
					lngOvfId = MainOpus.HentSisteOvfID()
					pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, lngOvfId)

					If pasientFakturert Then
						' The export runs on a second connection opened with the main connection
						' string. The rollback steps below act only when bTransactionStarted is
						' True by then. CreateTrans tells TransferWasOK and the final cleanup that
						' this connection exists.
						bTransactionStarted = False
						CreateTrans = True
						AdoConExp = New ADODB.Connection
						AdoConExp.ConnectionString = AdoCon.ConnectionString
						AdoConExp.CommandTimeout = _adoCommandTimeout
						AdoConExp.Open()
						' The report options are forced (to-date, per day, names hidden and
						' locked, Felles chosen), so this report is always built the same way.
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True
						Dim ok As Boolean = False
						FornyOvfFil = False
						WriteLine = True
						HentedeKonto = 0

						lf = 0
						ExtCondi = 0
						espaDate = Nothing
						ExportDate = Nothing

						Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

						x = HentData(ok, FornyOvfFil, WriteLine, lngOvfId, HentedeKonto, lf, espaDate, ExportDate, selInvoicesWithPaymentsInPast, ExtCondi, False, False)
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

						' -1 from HentData cancels the run: message 3357, a rollback if a
						' transaction was started, and the connection closed. On Error Resume Next
						' keeps the cleanup going when one step fails.
						If x = -1 Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							On Error Resume Next
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							AdoConExp.Close()
							AdoConExp = Nothing
							Exit Sub
						End If
						' The report is shown through Utskrift before the user confirms with
						' question 3355. No rolls back and closes; Yes goes on to TransferWasOK,
						' where the commit and the Journal stamping happen.
						WriteLine = False
						Utskrift(WriteLine)

						If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							AdoConExp.Close()
							AdoConExp = Nothing
							Exit Sub
						End If

						' The wait cursor stays on through the commit at TransferWasOK.
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

					Else
						Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
						UserMessage.ShowWarning(Me, LoadResString(3358))
						Exit Sub
					End If
				ElseIf ProgRegn1() Then
					Dim omTxtLine7, omTxtLine14 As String
					Dim ecofatTxtLine7, ecofatTxtLine8, ecofatTxtLine9 As String
					Dim ecofatTxtLine14, ecofatTxtLine16, ecofatTxtLine17 As String
					Dim ecofatTxtLine20, ecofatTxtLine21 As String

					chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Checked
					' A transfer file still present at the configured path blocks a new one, and
					' the run stops before any data is gathered.
					If Dir(sisteOvfTxt) <> "" Then
						UserMessage.ShowError(Me, LoadResString(3353) & Chr(10) & LoadResString(3354))
						Exit Sub
					End If

					OvfID = MainOpus.HentSisteOvfID()
					Dim ok As Boolean = False
					WriteLine = False
					FornyOvfFil = True
					' The new file is numbered one above the last stored transfer ID; on success
					' TransferWasOK stores x with SettSisteOvfID.
					lngOvfId = OvfID + 1
					lf = 0
					ExtCondi = 0
					espaDate = Nothing
					ExportDate = Nothing
					Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

					x = HentData(ok, WriteLine, FornyOvfFil, lngOvfId, lf, ExtCondi, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)

					' -1 exits without a message; nothing is written yet, because the file is
					' opened only below.
					If x = -1 Then Exit Sub

					' The grid footers hold the column totals, each formatted with two decimals
					' before being padded for the file.
					omTxtLine7 = VB6.Format(SS.Columns(4).FooterText, "####0.00")
					ecofatTxtLine7 = VB6.Format(SS.Columns(6).FooterText, "####0.00")
					ecofatTxtLine14 = VB6.Format(SS.Columns(7).FooterText, "####0.00")
					omTxtLine14 = VB6.Format(SS.Columns(9).FooterText, "####0.00")
					ecofatTxtLine16 = VB6.Format(SS.Columns(10).FooterText, "####0.00")
					ecofatTxtLine17 = VB6.Format(SS.Columns(11).FooterText, "####0.00")
					ecofatTxtLine20 = VB6.Format(SS.Columns(12).FooterText, "####0.00")
					ecofatTxtLine21 = VB6.Format(SS.Columns(13).FooterText, "####0.00")
					ecofatTxtLine8 = VB6.Format(SS.Columns(14).FooterText, "####0.00")
					ecofatTxtLine9 = VB6.Format(SS.Columns(15).FooterText, "####0.00")

					' Output mode replaces any content of the file. File number 1 is fixed, so
					' FileClose(1) must follow before it is used again.
					FileOpen(1, sisteOvfTxt, OpenMode.Output)

					' Each amount becomes a fixed 11-character field: zeros are prepended, the
					' rightmost 11 characters are kept, and characters 1-8 and 10-11 are joined
					' with a point. This replaces whichever decimal separator Format produced;
					' "1234.50" becomes "00001234.50". An integer part longer than 8 digits loses
					' its leading digits.
					ecofatTxtLine7 = VB.Mid(VB.Right("00000000" & ecofatTxtLine7, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine7, 11), 10, 2)
					ecofatTxtLine16 = VB.Mid(VB.Right("00000000" & ecofatTxtLine16, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine16, 11), 10, 2)
					ecofatTxtLine17 = VB.Mid(VB.Right("00000000" & ecofatTxtLine17, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine17, 11), 10, 2)
					ecofatTxtLine14 = VB.Mid(VB.Right("00000000" & ecofatTxtLine14, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine14, 11), 10, 2)
					omTxtLine14 = VB.Mid(VB.Right("00000000" & omTxtLine14, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & omTxtLine14, 11), 10, 2)
					omTxtLine7 = VB.Mid(VB.Right("00000000" & omTxtLine7, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & omTxtLine7, 11), 10, 2)
					ecofatTxtLine20 = VB.Mid(VB.Right("00000000" & ecofatTxtLine20, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine20, 11), 10, 2)
					ecofatTxtLine21 = VB.Mid(VB.Right("00000000" & ecofatTxtLine21, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine21, 11), 10, 2)

					' These two amounts are padded only when Utg1 = 2 and Utg2 = 0, the same
					' condition that writes their lines below.
					If (objNet.Utg1 = 2) And (objNet.Utg2 = 0) Then
						ecofatTxtLine8 = VB.Mid(VB.Right("00000000" & ecofatTxtLine8, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine8, 11), 10, 2)
						ecofatTxtLine9 = VB.Mid(VB.Right("00000000" & ecofatTxtLine9, 11), 1, 8) & "." & VB.Mid(VB.Right("00000000" & ecofatTxtLine9, 11), 10, 2)
					End If

					' Each line is a five-digit code, a space and the padded amount, in this fixed
					' order.
					PrintLine(1, "01010 " & ecofatTxtLine7)
					PrintLine(1, "01030 " & ecofatTxtLine16)
					PrintLine(1, "01032 " & ecofatTxtLine14)
					PrintLine(1, "01070 " & ecofatTxtLine17)
					PrintLine(1, "01210 " & omTxtLine14)
					PrintLine(1, "03100 " & omTxtLine7)
					PrintLine(1, "08072 " & ecofatTxtLine20)
					PrintLine(1, "07890 " & ecofatTxtLine21)

					If (objNet.Utg1 = 2) And (objNet.Utg2 = 0) Then
						PrintLine(1, "03101 " & ecofatTxtLine9)
						PrintLine(1, "03102 " & ecofatTxtLine8)
					End If

					FileClose(1)

					' FornyOvfFil is reused as the False argument when printing after the file is
					' closed.
					FornyOvfFil = False
					Utskrift(FornyOvfFil)
				ElseIf ProgRegn2() Then
					OvfID = MainOpus.HentSisteOvfID()
					pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, OvfID)

					If pasientFakturert Then
						' ProgRegn2 sets Micro80 and copies the found dates into the two date
						' pickers before HentData. No second connection or transaction is opened
						' here, so a cancellation just exits.
						Micro80 = True
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True
						cboDato_0.Value = forsteDato
						cboDato_1.Value = sisteDato
						Dim ok As Boolean = False
						FornyOvfFil = False
						WriteLine = True
						lf = 0
						ExtCondi = 0
						espaDate = Nothing
						ExportDate = Nothing
						Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing

						' A confirmed run reaches TransferWasOK, where ProgRegn2 gets only the
						' success message and no commit step.
						x = HentData(ok, FornyOvfFil, WriteLine, OvfID, lf, ExtCondi, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)
						If x = -1 Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							Exit Sub
						End If
						WriteLine = False
						Utskrift(WriteLine)

						If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
							UserMessage.ShowInformation(Me, LoadResString(3357))
							Exit Sub
						End If
					Else
						UserMessage.ShowWarning(Me, LoadResString(3358))
						Exit Sub
					End If
				ElseIf ProgRegn3() Then
				ElseIf IsEconomyTypeSie() Then
					Dim UntransferedData As New List(Of Integer)
					Dim EcoExportItemIDs As New List(Of Integer)

					' Bank payments from before the financial year are read; those with a RefDato
					' are sorted oldest first. The earliest date, and the insurance-company names
					' from their patient details, are used below.
					Dim unitransferedPayments As DataSet = GetUntransferedBankPaymentsFromPreviousYear(accountsForPresident.FinancialYearFrom)
					Dim prevYearWithoutDate As Date? = Nothing
					Dim insuranceCompaniesName As String = Nothing

					If unitransferedPayments.Tables(0).Rows.Count > 0 Then
						Dim accountsWithRefDate = unitransferedPayments.Tables(0).Select("RefDato IS NOT NULL", "RefDato ASC")
						If accountsWithRefDate.Count > 0 Then
							prevYearWithoutDate = accountsWithRefDate.First.Field(Of DateTime)("RefDato")
							insuranceCompaniesName = GetPatientDetailsForUntransferedPayments(accountsWithRefDate)
						End If
					End If

					' With both the global and the form cash-diary flags set, OpenEvlevan(True,
					' True) runs first, and a result of 0 cancels. PrepareSIE then runs only if
					' previous-year payments exist; its list later goes to CreateEconomyFile.
					If GlbUseKasseDagbok And _useKassadagbok Then
						Dim rez As Integer = OpenEvlevan(True, True)
						If rez = 0 Then Exit Sub

						If unitransferedPayments.Tables(0).Rows.Count > 0 Then
							UntransferedData = PrepareSIE(insuranceCompaniesName)
						End If

					End If

					' GetEcoExportRecords gives the pending export item IDs; the two nullable year
					' bounds passed with it later go to GetDataForSIE. lastEcoExportID is set only
					' when exactly one item exists, otherwise it stays 0.
					EcoExportItemIDs = GetEcoExportRecords(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)

					If EcoExportItemIDs.Count > 0 Then
						If EcoExportItemIDs.Count = 1 Then lastEcoExportID = EcoExportItemIDs.First
						' CheckDate becomes 1 when the cash diary was updated today, 2 when it
						' wasn't but the cash diary is in use, and otherwise stays 0.
						If IsKassaDagbokUpdatedToday() Then
							If EcoExportItemIDs.Count > 0 Then
								CheckDate = 1 'transactions exists for today
							Else
								CheckDate = 0
							End If
						ElseIf GlbUseKasseDagbok AndAlso _useKassadagbok Then
							CheckDate = 2 'transactions not exist for today
						End If

						' A nullable comparison with Nothing on either side gives Nothing, which
						' If treats as False, so the range widens only when both dates are known.
						' For example, 2022-03-10 against 2023-01-01 moves the start to
						' 2022-03-10.
						If prevYearWithoutDate < lastReportTransferedFinancialYearFrom Then
							lastReportTransferedFinancialYearFrom = prevYearWithoutDate
						End If

						CreateFlag = True 'create new file
					End If

					'Temporary measure until we have decided how we want to solve the problem this check is preventing.
					If Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Kassadagbok_, OPUS.Main.Permission.Read) And OPUS.Global.OpusGlobal.Instance.App.MinorType <> OPUS.Main.MinorApplicationType.DentalOffice Then
						' Without read access to the cash diary outside a dental office, CheckDate
						' 2 becomes 0, so the not-transferred-today question is skipped and the
						' no-data path below is taken.
						If CheckDate = 2 Then
							CheckDate = 0
						End If
					End If

					If CheckDate = 1 Then
						CreateFlag = True 'send from kasadagbok
					ElseIf CheckDate = 2 Then
						' Both the automatic stop and a Yes answer first remove the export items
						' just prepared, when PrepareSIE produced data and items exist, so they
						' are not left pending.
						If IsAutomaticEcoExport Then
							If UntransferedData.Count > 0 AndAlso EcoExportItemIDs.Count > 0 Then
								RemoveUnfinishedExport(EcoExportItemIDs)
							End If
							DisplayOrLogExportMessage("Det är inte gjord någon överföring till kassadagbok i dag. Export till Sie avbryts.", False, False)
							Exit Sub
						ElseIf UserMessage.ShowWarningQuestion("Det är inte gjord någon överföring till kassadagbok i dag. Vill du avbryta för att överföra till kassadagboken först?") = Windows.Forms.DialogResult.Yes Then
							If UntransferedData.Count > 0 AndAlso EcoExportItemIDs.Count > 0 Then
								RemoveUnfinishedExport(EcoExportItemIDs)
							End If
							' After Yes, the user is offered the economy module only when records
							' exist in the next financial period; otherwise the run just ends.
							If Not HasRecordsNextFinancialPeriod(accountsForPresident) Then
								Exit Sub
							End If

							If UserMessage.ShowWarningQuestion(ProjectResources.frmOmsent_Message_NothingToTransfer) = Windows.Forms.DialogResult.Yes Then
								Svensk.StartaEkonomiModul(2, False)
							End If
							Exit Sub
						Else
							CreateFlag = True 'create new file
						End If
					Else
						' When CheckDate is 0, outside a dental office and without the cash diary,
						' SIE data is prepared here and the pending items are re-read; if nothing
						' is pending, the run ends without a message. Otherwise an empty result
						' shows message 3358.
						If OPUS.Global.OpusGlobal.Instance.App.MinorType <> OPUS.Main.MinorApplicationType.DentalOffice And Not (GlbUseKasseDagbok And _useKassadagbok) Then
							UntransferedData = PrepareSIE(insuranceCompaniesName)
							EcoExportItemIDs = GetEcoExportRecords(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)
							If EcoExportItemIDs.Count > 0 Then
								CreateFlag = True
								If EcoExportItemIDs.Count = 1 Then lastEcoExportID = EcoExportItemIDs.First
								If prevYearWithoutDate < lastReportTransferedFinancialYearFrom Then
									lastReportTransferedFinancialYearFrom = prevYearWithoutDate
								End If

							End If
							If Not CreateFlag Then Exit Sub
						Else
							If Not CreateFlag Then
								DisplayOrLogExportMessage(LoadResString(3358), True, False)
								Exit Sub
							End If
						End If
					End If

					If CreateFlag Then

						' GetDataForSIE over the year bounds must leave _isAuthenticated True, and
						' the flag is reset afterwards, so each export authenticates again.
						GetDataForSIE(lastReportTransferedFinancialYearFrom, lastReportTransferedFinancialYearTo)
						If Not _isAuthenticated Then
							Exit Sub
						End If
						If hasCostCenterFromSieAnalys1 Then
							If Not HasExtendedSieCostCenters() Then
								Exit Sub
							End If
						End If

						' As in the HentData paths, a second connection is opened. President =
						' True makes the final cleanup and ErrHandler roll it back and close it.
						bTransactionStarted = False
						CreateTrans = True
						AdoConExp = New ADODB.Connection
						AdoConExp.ConnectionString = AdoCon.ConnectionString
						AdoConExp.CommandTimeout = _adoCommandTimeout
						AdoConExp.Open()
						President = True
						chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
						chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
						chkVisNavn.Enabled = False
						FellesOpt.Checked = True

						If Not IsEconomyTypeSie() Then
							chkEjRefDato.Checked = True
						End If
						' The accounts are reloaded, so forsteDato and sisteDato are the company's
						' current financial year.
						accountsForPresident = New clsAccounts
						accountsForPresident.GetByAccountingID(pubCID)
						forsteDato = accountsForPresident.FinancialYearFrom
						sisteDato = accountsForPresident.FinancialYearTo

						' The transaction on AdoConExp begins before CreateEconomyFile, which
						' receives bTransactionStarted.
						bTransactionStarted = True
						AdoConExp.BeginTrans()

						x = CreateEconomyFile(bTransactionStarted, UntransferedData, forsteDato, sisteDato, country, lastEcoExportID)

						' A negative result rolls back and deletes the EcoExportItem and EcoExport
						' rows for lngEcoExportID through DatabaseFactory, outside the rolled-back
						' transaction.
						If x < 0 Then
							On Error Resume Next
							If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
							OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExportItem WHERE EcoExport_ID = " & lngEcoExportID)
							OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExport WHERE EcoExportID = " & lngEcoExportID)
							AdoConExp.Close()
							AdoConExp = Nothing
							DisplayOrLogExportMessage(LoadResString(3357), False, False)
							Exit Sub
						End If

						' When checkTransactionIsOk is False, the export is committed here. The
						' message is resource 10100 when a dummy file was created in an
						' interactive run. The cash-diary receipt is printed for the exported
						' items.
						If Not checkTransactionIsOk Then
							On Error Resume Next
							If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport() : bTransactionStarted = False
							Dim exportFileMessage As String = "Filen är skapad"
							If _dummyEcoExportFileCreated AndAlso Not IsAutomaticEcoExport Then
								exportFileMessage = LoadResString(10100)
							End If
							DisplayOrLogExportMessage(exportFileMessage, False, False)

							PrintKassaDagbokReceipt(EcoExportItemIDs)
						End If
						_isAuthenticated = False
					End If

					' The dummy-file flag is cleared so it does not carry into the next run.
					_dummyEcoExportFileCreated = False
					accountsForPresident = Nothing

				Else
					If (IsEconomyTypePresident() And Not differentYearThanLastTransfer) Or ProgRegn5() Then
						' ProgRegn5 without read access to Salgsrapport needs a four-character
						' responsibility number, checked before any connection is opened; the same
						' condition requires CreateDevis below.
						If ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then
							If OPUS.Global.OpusGlobal.Instance.ActiveBusiness.ResponsibilityNo.Length <> 4 Then
								MsgBox("Det saknas ett ansvarsnummer på företagets registerkort.", MsgBoxStyle.Exclamation)
								Exit Sub
							End If
						End If

						OvfID = MainOpus.HentSisteOvfID()
						pasientFakturert = MainOpus.FinnOvfDatoer(forsteDato, sisteDato, OvfID)

						If pasientFakturert Then
							bTransactionStarted = False
							CreateTrans = True
							AdoConExp = New ADODB.Connection
							AdoConExp.ConnectionString = AdoCon.ConnectionString
							AdoConExp.CommandTimeout = _adoCommandTimeout
							AdoConExp.Open()
							President = True
							chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
							chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
							chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
							chkVisNavn.Enabled = False
							FellesOpt.Checked = True
							Dim ok As Boolean = False
							WriteLine = False
							FornyOvfFil = True

							lf = 0
							ExtCondi = 0
							espaDate = Nothing
							ExportDate = Nothing
							Dim selInvoicesWithPaymentsInPast As List(Of Integer) = Nothing
							x = HentData(ok, WriteLine, FornyOvfFil, OvfID, lngOvfId, lf, espaDate, ExportDate, selInvoicesWithPaymentsInPast, 0, False, False)

							' -1 from HentData cancels the run with a rollback and closes the
							' connection.
							If x = -1 Then
								UserMessage.ShowInformation(Me, LoadResString(3357))
								On Error Resume Next
								If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
								AdoConExp.Close()
								AdoConExp = Nothing
								Exit Sub
							End If

							' The report is printed only when checkTransactionIsOk is False; when
							' it is True, the confirmation is skipped and TransferWasOK is reached
							' directly.
							If Not checkTransactionIsOk Then
								FornyOvfFil = False
								Utskrift(FornyOvfFil)
							End If

							If ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then
								' CreateDevis must return 1 for lngOvfId and the current time; any
								' other value cancels the run with a rollback.
								If CreateDevis(lngOvfId, Now) <> 1 Then
									UserMessage.ShowInformation(Me, LoadResString(3357))

									If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
									AdoConExp.Close()
									AdoConExp = Nothing
									Exit Sub
								End If
							End If

							If Not checkTransactionIsOk Then
								If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
									UserMessage.ShowInformation(Me, LoadResString(3357))

									' This is a nested single-line If: the rollback runs only when
									' President is set and a transaction was started.
									If President Then If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
									AdoConExp.Close()
									AdoConExp = Nothing
									Exit Sub
								Else
									GoTo TransferWasOK
								End If
							Else
								GoTo TransferWasOK
							End If
						Else
							UserMessage.ShowWarning(Me, LoadResString(3358))
							Exit Sub
						End If
					ElseIf objNet.REGNSKAP = 7 Then
						' TransferGalbemex's result goes into x and is judged at TransferWasOK.
						x = TransferGalbemex()
					End If
				End If

TransferWasOK:

				' For ProgRegn1 and ProgRegn5, x is stored as the last transfer ID, which the next
				' ProgRegn1 run numbers from.
				If x > 0 Then
					If ProgRegn1() Or ProgRegn5() Then MainOpus.SettSisteOvfID(x)
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
					DisplayOrLogExportMessage(LoadResString(3359), False, False)
				Else
					' A zero or negative x rolls back and closes the connection if one was made,
					' resets the flags and shows an error.
					Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
					Err.Clear()
					On Error Resume Next
					If CreateTrans Then
						If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
						AdoConExp.Close()
						AdoConExp = Nothing
					End If

					bTransactionStarted = False
					President = False
					UserMessage.ShowWarning(Me, "Ett fel uppstod!" & vbCrLf & LoadResString(3357))
					Exit Sub
				End If

				If ProgRegn9() Then
					' The colon-joined statements all belong to the single-line If, so the commit,
					' CommitExport and UPDATE run only when a transaction was started. The UPDATE
					' runs after the commit on AdoConExp. It stamps the company's Journal rows
					' with status U, EcoExport_ID 0 and ID up to x with lngEcoExportID.
					If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport() : AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = " & "'" & "U" & "'" & " AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID <= " & x)
				ElseIf IsEconomyTypeSie() Then

					' The Sie program is launched only in interactive runs when OpusLang is not 1.
					If OpusLang <> 1 AndAlso Not IsAutomaticEcoExport Then
						StartaSieProgram()
					End If

				ElseIf President Then
					' President runs commit here. ProgRegn5 starts the economy module only with
					' read access to Salgsrapport; other President runs always start it.
					If bTransactionStarted Then AdoConExp.CommitTrans() : economyController.CommitExport() : bTransactionStarted = False
					If ProgRegn5() Then
						If OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.Salgsrapport_, OPUS.Main.Permission.Read) Then Svensk.StartaEkonomiModul(2, False)
					Else
						Svensk.StartaEkonomiModul(2, False)
					End If
				End If

				' Only runs that reach this point are audited here; the web-service paths write
				' their own record.
				MainOpus.Audit.AddRecord(pubWID, pubCID, 0, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.NoType, clsAudit.AuditEvent.TransferEconomy, clsAudit.AuditSeverity.Medium, "Transfer economy", False)
			End If
		Else
			UserMessage.ShowWarning(Me, LoadResString(3360))
			SettOvfFil()
		End If

		' This block also runs after the user declined the first question. It closes AdoConExp
		' only if this run created it, and resets the shared flags.
		If ProgRegn9() Or President Then
			If CreateTrans Then
				AdoConExp.Close()
				AdoConExp = Nothing
			End If
			bTransactionStarted = False
			President = False
		End If

		' For a Sie company, this check also runs after a declined question. It warns when
		' untransferred Journal rows are dated after the financial year's last day (compared with
		' 23:59:59), pointing to the year settings.
		If IsEconomyTypeSie() Then
			accountsAfterTransfer = New clsAccounts
			accountsAfterTransfer.GetByAccountingID(pubCID)
			rsJournal = New ADODB.Recordset
			journalSql = "SELECT ID FROM Journal WHERE EcoExport_ID = 0 AND RID = " & pubCID & " AND Journal.Dato > " & DataKonv.sqlDato(accountsAfterTransfer.FinancialYearTo, False, "23:59:59") & " ORDER BY ID"
			rsJournal.Open(journalSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rsJournal.EOF Then
				DisplayOrLogExportMessage("Det finns mer data efter innevarande räkenskapsår." & vbCrLf & "Kontrollera inställningar för räkenskapsår via knappen med skiftnyckelsymbol.", False, False)
			End If
			rsJournal.Close()
			rsJournal = Nothing
			accountsAfterTransfer = Nothing
		End If

		Exit Sub

ErrHandler:
		' VisErr reports the error under the method's label. The recordset is closed only if it is
		' still open; State 0 is closed.
		ErrMod.VisErr("OverførPB")
		If ora IsNot Nothing AndAlso ora.State <> 0 Then
			ora.Close()
			ora = Nothing
		End If

		' A rollback on error happens only for ProgRegn9, for a Sie or President export, or when OpusLang is 1.
		If ProgRegn9() Or President Or OpusLang = 1 Then
			' Err.Clear and On Error Resume Next let each rollback and close step run even if an
			' earlier one fails.
			Err.Clear()
			On Error Resume Next
			If CreateTrans Then
				If bTransactionStarted Then AdoConExp.RollbackTrans() : economyController.RollbackExport()
				AdoConExp.Close()
				AdoConExp = Nothing
			End If

			bTransactionStarted = False
			President = False
		End If
	End Sub

End Class
