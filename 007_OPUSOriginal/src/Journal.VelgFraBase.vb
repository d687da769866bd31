Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports Rallavik.ERecept
Imports OPUS.UI.Main
Imports OPUS.UI.General.DataPropertyExtensions
Imports ADODB
Imports log4net
Imports Rallavik.BusinessLogic.BRecall
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

	'UPGRADE_NOTE: ComctlLib.ListItem er oppgradert til Inherits. Klikk for å få flere detaljer.
	'UPGRADE_NOTE: MSChart20Lib.MSChart er oppgradert til Inherits. Klikk for å få flere detaljer.

#Region "Non designer references, variables, etc"


#End Region

	Private Sub VelgFraBase(Optional ByVal updateFromDatabase As Boolean = True, Optional ByVal createTeeths As Boolean = False)

		If Not Me.MdiParent Is Nothing Then
			PerformanceLogger.Instance.LogPerformance("Journal data load", String.Format("updateFromDatabase={0};createTeeths={1}", updateFromDatabase, createTeeths), "VelgFraBase")

			Dim activeJournal As Form = Me.MdiParent.ActiveMdiChild
			Dim obscured As Boolean = Me.IsCompletelyObscured(Me, Me.MdiParent.MdiChildren)
			' When another MDI child is active and this form is fully covered, the load is
			' skipped. _needsVelgFraBase records that a load is still owed. The grid, picture and
			' toolbar are hidden behind lblInactive.
			If activeJournal IsNot Me AndAlso obscured Then
				_needsVelgFraBase = True
				DV.Visible = False
				_pic2.Visible = False
				lblInactive.Visible = True
				Me.ToolStripContainer1.Visible = False
				Exit Sub
			End If

			'Hvis vi ikke vil oppdatere fra Databasen og vi har et objRecordsett
			'- så sjekker vi om objRecordsett er "ekte" (Ikke tom)
			'- er den ekte blir det også sjekket at den inneholder rader
			'- at den er hentet riktig (PID er lik PID i PAS)
			'- og endelig settes updateFromDatabase. Den blir antagelig false.

			'dette krever (?) at objJr blir hentet opp på nytt senere.....
			'risiko for å ikke ha objRecordsett.....

			If updateFromDatabase = False AndAlso objJr.rs IsNot Nothing Then
				' A cached recordset is reused only if it has rows and its first row's PID equals
				' GLBPID. An empty or foreign recordset forces a fresh fetch.
				If objJr.rs.RecordCount > 0 Then
					objJr.rs.MoveFirst()
					If objJr.rs.Fields("PID").Value <> GLBPID Then updateFromDatabase = True
				Else
					updateFromDatabase = True
				End If
			End If

			' Both flags are set before the Try, so they stay set even if the load below throws.
			_needsVelgFraBase = False
			velgFraBaseExecuted = True

			Try
				DV.Enabled = False
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				If objPas.ActorID <> GLBPID Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Select patient", "VelgFraBase")
					PasVelg(GLBPID, False)
				End If
				' Boolean locals start False. These flags, and the ones declared below, change
				' only through IterateJournalRows, and they drive the button colours after the
				' load.
				Dim kjInnUpdated As Boolean
				'UPGRADE_ISSUE: Variabelen kan ha standardverdi som ikke støttes. Klikk for å få flere detaljer.
				kjInnUpdated = False
				Dim visTenner As Boolean
				Dim visSlettede As Boolean
				Dim isPsychologistTreatmentPlanned As Boolean
				Dim isPsychologistDiagnosePresent As Boolean
				Dim isPsychologistTreatmentCompleted As Boolean

				'UPGRADE_ISSUE: Variabelen kan ha standardverdi som ikke støttes. Klikk for å få flere detaljer.

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Select patient", "VelgFraBase")
				ClearData()

				'ORTHO
				'sjekker om klinikken bruker KjOrt...
				If Not objWkr.KjOrt Then
					'hvis ikke, Skulle alltid være vist
					'21.06.00 - Er igjen vist. En liten endring av policy som nå tillater bruken.
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.Code1 = -32000 Then
						' Only clinics without KjOrt change these columns. They are hidden for
						' Code1 -32000 and shown otherwise. With KjOrt on, visibility is left as
						' it was.
						DV.Columns(JOURNAL1.SSCol.Tn).Visible = False
						'col 11 = Kjok
						DV.Columns(JOURNAL1.SSCol.Flate).Visible = False
						DV.Columns(JOURNAL1.SSCol.Takst).Visible = False
						'col 13
						DV.Columns(JOURNAL1.SSCol.t).Visible = False
						DV.Columns(JOURNAL1.SSCol.Min).Visible = False
					Else
						'Visible = True
						DV.Columns(JOURNAL1.SSCol.Tn).Visible = True
						'col 11 = Kjok
						DV.Columns(JOURNAL1.SSCol.Flate).Visible = True
						DV.Columns(JOURNAL1.SSCol.Takst).Visible = True
						'col 13
						DV.Columns(JOURNAL1.SSCol.t).Visible = True
						DV.Columns(JOURNAL1.SSCol.Min).Visible = True
					End If
				End If
				cmdPerio.Visible = False

				'Nullstill disse to variablene.....
				kjInnBet = 0
				kjOppgjor = 0
				DimTann()
				fRMTotSaldo = 0
				fRMBehSaldo = 0
				fRMOverslag = 0
				lBehSum.Text = ""
				lSum.Text = ""
				lblPatAvgSum.Text = ""
				kjBetBel.Text = ""
				kjOppgjBel.Text = ""
				' Claim labels and totalFK1–3 are reset only for OpusLang 0–4.
				Select Case OpusLang
					Case 1, 0, 2, 3, 4
						'feider: nullstiller overklager!
						lblFKArvodeSum.Text = "0"
						lblKarensVal.Text = "0"
						lblKarensToolTip.ForeColor = Color.Black
						toolTip.SetToolTip(lblKarensToolTip, "Karens: 0 kr / Karens65+: 0 kr")
						totalFK1 = 0
						totalFK2 = 0
						totalFK3 = 0
				End Select
				SettTLabler()
				Dim dateCheck As String
				If updateFromDatabase = True Or objJr.rs Is Nothing Then
					objJr.rs = Nothing
					objJr.rs = New ADODB.Recordset
					' 3 is adUseClient. A client-side cursor gives a real RecordCount, which the
					' row checks and the over-100 test below depend on.
					objJr.rs.CursorLocation = 3
					objJr.rs.ActiveConnection = UpgradeSupport.AdoCon
					'UPGRADE_WARNING: Oppsett av frmJournal virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					Dim pas As Actor = OpusGlobal.Instance().ActiveCustomer
					If pas.ActorType = ActorType.patient Then
						lblFraTill.Visible = False
						cboDato1.Visible = False
						cboDato2.Visible = False
						cmdSearch.Visible = False
						chkEgenKlinikk.Visible = False
						dateCheck = ""
					Else
						lblFraTill.Visible = True
						cboDato1.Visible = True
						cboDato2.Visible = True
						cmdSearch.Visible = True
						chkEgenKlinikk.Visible = True
						' The end date is pushed one day forward so rows later on the last chosen
						' day are included. For example, 1 Mar to 5 Mar becomes BETWEEN 1 Mar AND
						' 6 Mar. Patients see the whole journal without a date filter.
						dateCheck = " AND Dato BETWEEN " & DataKonv.sqlDato(cboDato1.Value, False, "") & " AND " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, cboDato2.Value), False, "")
					End If
					'TVR2008: Both lines below are important!!!, even though it seems as doing the same call twice,
					'do not delete one- they are executed at different times, with different variables set, and the correct
					'one will be used based on time of day.
					'NOTE: For the second call we aleady fetch the start treatment values before calculation
					'NOTE_2: Since this can be a time consuming function two failsafes are in place in the sub/function:
					'1. The session variable _checkStartTreatmentTVR2008 will be set irrelevant of the outcome in order to
					'   only run the method once per session.
					'2. The sub itself will only execute code based on a new grid (if there is a new grid or changes in the grid).

					If OpusLang = 1 And Not objPas.Code1 <= 0 Then 'TVR2008: Länsförsäkringar. jf. regler på följesedel!
						If (_checkStartTreatmentTVR2008) Then
							CheckStartTreatmentTVR2008(False)
						End If
						CheckAndCalculateHighCostAmountTVR2008(False)
					End If

					If objPas.ContactType = -32000 And bUseInsurencePatient Then
						If OpusLang = 0 Then
							' The last argument 2 opens the text as a table name, so ADO prefixes
							' SELECT * FROM. That is why these sources start with "Journal WHERE".
							objJr.rs.Open("Journal WHERE PID = " & GLBPID & dateCheck & " ORDER BY Dato, ID", , 1, 3, 2)
						ElseIf OpusLang = 4 Then
							objJr.rs.Open("Journal WHERE PID = " & GLBPID & dateCheck & " ORDER BY Dato, ID", , 1, 3, 2)
						Else
							' Insurance patients under OpusLang 0 and 4 see every row. The other
							' languages drop Kode 32000 and 32001 rows once they are invoiced
							' (Fakturert <> 0).
							objJr.rs.Open("Journal where PID = " & GLBPID & dateCheck & " AND NOT ((Kode = 32000 or Kode = 32001) and Fakturert <> 0) order by Dato, ID", , 1, 3, 2)
						End If
					ElseIf objPas.ContactType = -8 And OpusLang = 2 Then
						' ContactType -8 under OpusLang 2 drops invoiced Kode 32004 rows.
						objJr.rs.Open("Journal where PID = " & GLBPID & dateCheck & " AND NOT ((Kode = 32004) and Fakturert <> 0) order by Dato, ID", , 1, 3, 2)
					Else
						'Check if we should include TVR Seniorsedel
						Dim tvrSeniorSedelSelect As String = ""
						' For OpusLang 1 an extra ClaimSubmitted column is added. It is 1 when a
						' Kode 32001 row's claim (via TVRID) or a Kode 32005 row's contract
						' message (via RefTBID) has a submit date, otherwise 0. Files and
						' ClaimSubmitted exist only on recordsets opened in this branch.
						If OpusLang = 1 Then
							tvrSeniorSedelSelect = ", (CASE WHEN J.Kode = 32001 THEN (CASE WHEN ((SELECT SubmittedDate FROM SeClaimMessage WHERE SeClaimMessageID = J.TVRID) IS NULL) THEN 0 ELSE 1 END) WHEN J.Kode = 32005 THEN (CASE WHEN ((SELECT SubmitDate FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = J.RefTBID) IS NULL) THEN 0 ELSE 1 END) ELSE 0 END) AS ClaimSubmitted"
						End If

						'Include files in the selection
						If gruppeVisning <> "Tdb" Then
							objJr.rs.Open("SELECT *, (SELECT COUNT(JOURNAL_ID) FROM lnkDentalRecordFileItem (NOLOCK) WHERE J.ID = JOURNAL_ID) AS Files" & tvrSeniorSedelSelect & " FROM Journal AS J where PID = " & GLBPID & dateCheck & " order by Dato, ID", AdoCon, 0, 3, -1)
						Else
							' gruppeVisning "Tdb" limits the journal to the listed Kode values.
							objJr.rs.Open("SELECT *, (SELECT COUNT(JOURNAL_ID) FROM lnkDentalRecordFileItem (NOLOCK) WHERE J.ID = JOURNAL_ID) AS Files" & tvrSeniorSedelSelect & " FROM Journal AS J where PID = " & GLBPID & dateCheck & " and Kode in (20000, 20100, 20200, 20300, 20400, 20500, 20600, 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400, 10100, 10200) order by Dato, ID", AdoCon, 0, 3, -1)
						End If

					End If

					'recalculate karence
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If OpusLang = 1 And Not objPas.Code1 <= 0 Then 'TVR2008: Länsförsäkringar. jf. regler på följesedel!
						' FinnBehStart gets a Clone, which has its own current record, so its
						' navigation does not move objJr.rs.
						FinnBehStart(objJr.rs.Clone)
					End If

				Else
					' BOF and EOF both true means no rows; MoveFirst on an empty recordset raises
					' an error, so it is only called when rows exist.
					If objJr.rs.BOF And objJr.rs.EOF Then
					Else
						objJr.rs.MoveFirst()
					End If
				End If

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Start displaying results", "VelgFraBase")
				If createTeeths Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "calling create teeth", "VelgFraBase")
					' When CreateTeeth returns False, the method runs once more with createTeeths
					' False. updateFromDatabase falls back to its default True, so the journal is
					' fetched again. The inner call cannot come back here, so the recursion is one
					' level deep. Exit Sub stops this outer pass from repeating the display work.
					If Not CreateTeeth() Then
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Recursive method call", "VelgFraBase")
						VelgFraBase(createTeeths:=False)
						'if called recursivly...exit
						Exit Sub
					End If
				End If

				'Si ifra om det er registrerte tilstander i tabellen
				If objJr.rs.EOF <> True Then
					_noRowsForPatient = False
					'Sett visasTenner false
					If chkVis1_6.CheckState = System.Windows.Forms.CheckState.Checked Then
						visSkjult = True
					Else
						visSkjult = False
					End If
					If chkVis1_7.CheckState = System.Windows.Forms.CheckState.Checked Then
						visTenner = True
					Else
						visTenner = False
					End If

					Dim startTid As System.DateTime
					startTid = System.DateTime.Now

					'UPGRADE_ISSUE: Create-metoden i objektet objJr2.rs har ikke blitt oppgradert. Klikk for å få flere detaljer.
					If objJr2.rs.State = 0 Then
						objJr2.rs = New ADODB.Recordset
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Load all users", "VelgFraBase")
						'UPGRADE_WARNING: Oppsett av AdoCon virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						objJr2.rs.Open("Select * From [user]", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					End If
					If objPas.ContactType = -32000 And OpusLang = 4 Then
						' ISClaimMessage is opened and closed under the same condition
						' (ContactType -32000 and OpusLang 4). Both checks must stay identical, or
						' the recordset is closed while not open or left open.
						objISClaimMessageJr.rs.Open("ISClaimMessage", , 1, 3, 2)
					End If

					Dim employeeBlId, employeeId As Long
					employeeBlId = OpusGlobal.Instance().ActiveBusiness.BLID
					employeeId = OpusGlobal.Instance().ActiveEmployee.ELID

					Dim rows As New List(Of DataGridViewRow)

					' Over 100 rows, the grid and panels stay hidden while filling. They are shown
					' again near the end of the load.
					If objJr.rs.RecordCount > 100 Then
						lblInactive.Visible = False
						Me.ToolStripContainer1.Visible = False
						_pic2.Visible = False
						DV.Visible = False
					End If

					PerformanceLogger.Instance.LogPerformance("Journal data load", "Perform iteration over journal rows", "VelgFraBase")
					IterateJournalRows(rows, visTenner, employeeBlId, employeeId, kjInnUpdated, visSlettede, isPsychologistDiagnosePresent, isPsychologistTreatmentPlanned, isPsychologistTreatmentCompleted)

					'Add rows to grid based on the iteration over journal rows
					DV.Rows.Clear()

					'add all rows
					CType(DV, System.ComponentModel.ISupportInitialize).BeginInit()
					' All rows are built first and added in one AddRange between BeginInit and
					' EndInit rather than one Add per row.
					DV.Rows.AddRange(rows.ToArray)
					CType(DV, System.ComponentModel.ISupportInitialize).EndInit()

					PosSS()

					PerformanceLogger.Instance.LogPerformance("Journal data load", "Close user recordset", "VelgFraBase")
					objJr2.rs.Close()
					If objPas.ContactType = -32000 And OpusLang = 4 Then
						objISClaimMessageJr.rs.Close()
					End If

					If Not objJr.rs.EOF Then
						objJr.rs.MoveLast()
					End If

					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.Code1 > 0 Then
						'UPGRADE_ISSUE: Microsoft Comctl32.ListView-objektet hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						'UPGRADE_ISSUE: ListView-metode lstTenner.ListItems.Clear har ikke blitt oppgradert. Klikk for å få flere detaljer.
						'UPGRADE_ISSUE: Microsoft Comctl32.ListView-objektet hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Call VisTenner", "VelgFraBase")
						Me.VisTenner() ' Me.: the local visTenner hides the method's name
					End If
				Else ' radcount 0
					' An empty journal clears the grid, the tooth picture and the sums.
					_noRowsForPatient = True
					'Er tom, skjul alle tenner og helg
					DV.Rows.Clear()
					ClearPicture()
					lBehSum.Text = ""
					lSum.Text = ""
				End If

				'UPGRADE_WARNING: Oppsett av objWkr virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If objWkr.KjOrt Then
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
					If objPas.KjOrt Then
						' For a KjOrt patient at a KjOrt clinic, perio, flash, cmdStart(9) and
						' select are turned off. Otherwise flash and select are re-enabled only
						' with newGraphics.
						SjekkKjOrt()
						cmdPerio.Visible = False
						flashButton.Enabled = False
						cmdStart(9).Visible = False
						'UPGRADE_ISSUE: UpDown-objektet cmdKjor hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
						selectButton.Enabled = False
					Else
						If newGraphics Then
							flashButton.Enabled = True
						End If
						cmdStart(9).Visible = True
						If newGraphics Then
							'UPGRADE_ISSUE: UpDown-objektet cmdKjor hjelper ikke med denne funksjonaliteten. Klikk for å få flere detaljer.
							selectButton.Enabled = True
						End If
					End If
				End If

				PerformanceLogger.Instance.LogPerformance("Journal data load", "Update filter button fonts", "VelgFraBase")

				' Blue and bold marks a filter button whose rows are present in the journal.
				If kjInnUpdated = False Then
					chkVis1_4.ForeColor = System.Drawing.Color.Black
					chkVis1_4.Image = ImageList2.Images(4)
					PlannedButton.ForeColor = System.Drawing.Color.Black
					Me.PlannedButton.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

				Else
					chkVis1_4.ForeColor = System.Drawing.Color.Blue
					chkVis1_4.Image = ImageList2.Images(9)

					PlannedButton.ForeColor = System.Drawing.Color.Blue
					Me.PlannedButton.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If isPsychologistDiagnosePresent = False Then
					Me.btnPsychologistDiagnose.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistDiagnose.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistDiagnose.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistDiagnose.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If


				If isPsychologistTreatmentPlanned = False Then
					Me.btnPsychologistPlanned.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistPlanned.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistPlanned.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistPlanned.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If isPsychologistTreatmentCompleted = False Then
					Me.btnPsychologistCompleted.ForeColor = System.Drawing.Color.Black
					Me.btnPsychologistCompleted.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
				Else
					Me.btnPsychologistCompleted.ForeColor = System.Drawing.Color.Blue
					Me.btnPsychologistCompleted.Font = New System.Drawing.Font(Me.PlannedButton.Font.FontFamily, Me.PlannedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				End If

				If visSlettede = True Then
					chkVis1_6.ForeColor = System.Drawing.Color.Blue
					DeletedButton.ForeColor = System.Drawing.Color.Blue
					DeletedButton.Font = New System.Drawing.Font(DeletedButton.Font.FontFamily, DeletedButton.Font.Size, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)

				Else
					chkVis1_6.ForeColor = System.Drawing.Color.Black
					DeletedButton.ForeColor = System.Drawing.Color.Black
					Me.DeletedButton.Font = New System.Drawing.Font(DeletedButton.Font.FontFamily, DeletedButton.Font.Size, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

				End If

				Select Case OpusLang
					Case 1, 0, 2, 3, 4
						PerformanceLogger.Instance.LogPerformance("Journal data load", "Application.Doevents()", "VelgFraBase")
						' DoEvents processes pending messages, including user input, so event
						' handlers can run in the middle of this load.
						Application.DoEvents()
						' 2003.02.03 - 18:53 endret.
						' Tegn ikke inn sum, hvis det er TVR-visning:
						'UPGRADE_WARNING: Oppsett av GlbsJrVisning virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						If (Svensk.GlbsJrVisning = "U" Or Svensk.GlbsJrVisning = "D") And Not visTenner And Not visSkjult And chkVis2_1.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_2.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_3.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_4.CheckState = System.Windows.Forms.CheckState.Unchecked And chkVis2_5.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							If objPas.Code1 >= 0 Then
								' Sums and claim labels appear only for GlbsJrVisning "U" or "D"
								' with no extra view filters checked.
								Select Case OpusLang
									Case 1
										CalculateSVTVR()
										Me.lblKarensToolTip.Visible = True
										Me.lblTVR2008.Visible = True
										Me.lblTVR2008Sum.Visible = True
									Case 2
										Me.lblKarens.Visible = True
										Me.lblKarensVal.Visible = True
								End Select
								lblPatAvg.Visible = True
								lblPatAvgSum.Visible = True
								lblFKArvode.Visible = True
								lblFKArvodeSum.Visible = True
								'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							ElseIf objPas.ContactType = -32000 Then
								lblPatAvgSum.Text = ""
								lSum.Text = ""
								lBehSum.Text = ""
								Application.DoEvents()
								' The "Fixed" format gives at least one digit before the decimal
								' and exactly two after, so 1234.5 shows as "1234.50". The patient
								' total counts only Kode > 0 rows. lSum repeats it, and lBehSum
								' narrows it to RID = pubCID.
								lblPatAvgSum.Text = VB6.Format(modODBC.sqlGet("SELECT SUM(Hon) FROM Journal WHERE Kode > 0 AND  PID = " & GLBPID, True, Nothing), "Fixed")
								'Had to remove sum code as this give wrong amount - use patient average insted
								lSum.Text = VB6.Format(lblPatAvgSum.Text, "Fixed")
								lBehSum.Text = VB6.Format(modODBC.sqlGet("SELECT SUM(Hon) FROM Journal WHERE  Kode > 0 AND PID = " & GLBPID & " AND RID = " & pubCID, True, Nothing), "Fixed")
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblFKArvodeSum.Visible = False
							Else
								If objPas.ContactType = -8 And OpusLang = 2 Then
									lblPatAvgSum.Text = ""
									lSum.Text = ""
									lBehSum.Text = ""
									Application.DoEvents()
									' This query has no Kode filter, so it sums every row of the
									' patient.
									lblPatAvgSum.Text = VB6.Format(modODBC.sqlGet("select sum(Hon) from journal where PID = " & GLBPID, True, Nothing), "Fixed")
									lSum.Text = VB6.Format(lblPatAvgSum.Text, "Fixed")

									lBehSum.Text = VB6.Format(modODBC.sqlGet("select sum(Hon) from journal where   PID = " & GLBPID & " AND RID = " & pubCID, True, Nothing), "Fixed")
								End If
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblFKArvodeSum.Visible = False
							End If

						Else
							'UPGRADE_WARNING: Oppsett av GlbsJrVisning virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
							If (Svensk.GlbsJrVisning = "P") Then
								Select Case OpusLang
									Case 1, 3
										lblKarens.Visible = False
										lblKarensVal.Visible = False
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = False
										lblPatAvg.Visible = False
										lblFKArvodeSum.Visible = False
										lblPatAvgSum.Visible = False
									Case 0, 4
										lblKarens.Visible = False
										lblKarensVal.Visible = False
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = True
										lblPatAvg.Visible = True
										lblFKArvodeSum.Visible = True
										lblPatAvgSum.Visible = True
									Case 2
										lblKarens.Visible = True
										lblKarensVal.Visible = True
										lblKarensToolTip.Visible = False
										lblTVR2008.Visible = False
										lblTVR2008Sum.Visible = False
										lblFKArvode.Visible = True
										lblPatAvg.Visible = True
										lblFKArvodeSum.Visible = True
										lblPatAvgSum.Visible = True
								End Select

							Else
								lblKarens.Visible = False
								lblKarensVal.Visible = False
								lblKarensToolTip.Visible = False
								lblTVR2008.Visible = False
								lblTVR2008Sum.Visible = False
								lblFKArvode.Visible = False
								lblPatAvg.Visible = False
								lblFKArvodeSum.Visible = False
								lblPatAvgSum.Visible = False
							End If
						End If
					' For OpusLang values outside 0–4 only the left buttons are set.
					' SettKnapper(6) is used when Code1 < 0. Otherwise iVenstreKnapp is used, with
					' 0 meaning 5.
					Case Else
						'Denne ligger for å unngå slotten av objPas
						'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
						If objPas.Code1 < 0 Then
							SettKnapper(6)
						Else
							If iVenstreKnapp = 0 Then
								SettKnapper(5)
							Else
								SettKnapper(iVenstreKnapp)
							End If
						End If
				End Select
				PerformanceLogger.Instance.LogPerformance("Journal data load", "Call ResizeTeethBoxes", "VelgFraBase")
				ResizeTeethBoxes()
				PerformanceLogger.Instance.LogPerformance("Journal data load", "ResizeTeethBoxes done", "VelgFraBase")

				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If OpusLang = 0 And objPas.Code1 > 0 Then
					Dim sok, reg As Boolean
					Dim nomeldt As Boolean
					' With iVenstreKnapp 3 the counts are skipped and the cmdStart(10) image is
					' left as it was. Otherwise it resets to image 6 and becomes image 7 when any
					' application or claim count is above 0.
					If iVenstreKnapp <> 3 Then
						cmdStart(10).Image = ImageList1.Images(6)
						If AntallTSoknader(False, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
							sok = True
						End If
						If AntallTRegninger(False, True, False, pubCID, GLBPID, False, True, Norsk.LinjeTyper.IkkeTilbakefort) > 0 Then
							nomeldt = True
						End If
						If AntallTRegninger(False, False, False, pubCID, GLBPID, False, True, Norsk.LinjeTyper.IkkeTilbakefort) > 0 Then
							reg = True
						End If
					End If

					If sok Then
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						Else
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					Else
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					End If
					'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				ElseIf OpusLang = 4 And objPas.Code1 > 0 Then
					Dim sok, reg As Boolean
					Dim nomeldt As Boolean
					If iVenstreKnapp <> 3 Then
						cmdStart(10).Image = ImageList1.Images(6)

						' Same image rule for OpusLang 4, using the modIslandsk counts.
						If modIslandsk.AntallTSoknaderIs(False, False, False, False, pubCID, GLBPID, Norsk.OpusNRefType.Ingen, True, False) > 0 Then
							sok = True
						End If
						If modIslandsk.AntallTRegningerIs(False, True, False, pubCID, GLBPID, False, True) > 0 Then
							nomeldt = True
						End If
						If modIslandsk.AntallTRegningerIs(False, False, False, pubCID, GLBPID, False, True) > 0 Then
							reg = True
						End If
					End If

					If sok Then
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						Else
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					Else
						If reg Or nomeldt Then
							cmdStart(10).Image = ImageList1.Images(7)
						End If
					End If

				End If

				DV.Enabled = True
				DV.Visible = True
				_pic2.Visible = True
				' Shrinking and restoring the height by one pixel puts the grid through a resize
				' with no net size change, so it lays out again after being hidden.
				DV.Height = DV.Height - 1
				DV.Height = DV.Height + 1
				Me.ToolStripContainer1.Visible = True
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If OpusLang = 1 And objPas.Code1 > 0 Then
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Display treatment start warning", "VelgFraBase")
					' The warning runs after the grid is visible again and the wait cursor is
					' cleared.
					WarnAboutTreatmentStartDateTVR2008(GLBPID)
				End If
				'UPGRADE_WARNING: Oppsett av objPas virkemåte endret ved oppgradering til VB.NET. Klikk for å få flere detaljer.
				If objPas.Code1 >= 0 Then
					velgFraBaseExecuted = True
					PerformanceLogger.Instance.LogPerformance("Journal data load", "Call Reload graphics", "VelgFraBase")
					ReloadGraphics()
				End If

				' The column width is 64 either way; only the header text depends on Code1.
				If objPas.Code1 = -32000 Then
					DV.Columns(JOURNAL1.SSCol.Technical).HeaderText = "Status"
					DV.Columns(JOURNAL1.SSCol.Technical).Width = 64
				Else
					DV.Columns(JOURNAL1.SSCol.Technical).HeaderText = LoadResString(3389)
					DV.Columns(JOURNAL1.SSCol.Technical).Width = 64
				End If

				' A focus failure is ignored so it cannot send a finished load into HandleError.
				Try   'Added to prevent possible error
					DV.Focus()
				Catch ex As Exception
				End Try
				firstTimeLoad = False
			Catch ex As Exception
				' Controls disabled or hidden earlier in the load stay that way when an exception
				' reaches here.
				If objISClaimMessageJr.rs IsNot Nothing AndAlso objISClaimMessageJr.rs.State <> 0 Then
					objISClaimMessageJr.rs.Close()
				End If
				HandleError(ex)
			End Try
		End If
	End Sub
End Class
