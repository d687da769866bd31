' Works out per-patient recall and lag status counters for a clinic report. It also builds SQL
' filter fragments for patient selection and routes the Excel, print, save and close buttons to
' the grid on the selected tab. The status routine reads the current row of an ADODB recordset and
' asks a series of THStatBas checks in a fixed priority order. Radio options on the form decide
' both the business filter used in those checks and the text of the printed header. Printing the
' main grid widens some columns first and must shrink them back afterwards, on both the normal and
' the error path.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase

	'Denne rutinen henter Lagdefinerte verdier for en klinikk
	Private Sub GetLagByClinicValues(ByVal rs As ADODB.Recordset, ByRef businessID As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByRef patientCount As Integer, _
	ByRef planned As Integer, ByRef noThanks As Integer, ByRef failedToCome As Integer, ByRef finished As Integer, ByRef lag As Integer, ByRef notUnderSurveilance As Integer, _
	ByRef examined As Integer, ByRef examinedLastThreeYears As Integer, ByRef examinationLater As Integer, ByRef notUnderSurveilanceOtherReason As Integer, _
    ByRef lagLessThanTwoMonths As Integer, ByRef lagBetweenTwoAndSixMonths As Integer, ByRef lagLargerThanSixMonths As Integer)
        ' Reads the patient in the current row of rs and sets the matching status outputs to 1.
        ' failedToCome can be 1 together with one other outcome; the rest are mutually exclusive.
        ' patientCount is never reset here, only set to -1 for excluded patients, so the caller's
        ' value survives otherwise.
        Dim sBusinessFilter As String
        ' On any error the handler shows the message and exits, leaving the outputs as far as they
        ' had been set.
        On Error GoTo errHandler

        ' Resetting every counter first means the early returns (empty recordset, no-thanks) hand
        ' back zeros, including examinedLastThreeYears.
        planned = 0
        finished = 0
        examined = 0
        examinedLastThreeYears = 0
        lag = 0
        failedToCome = 0
        noThanks = 0
        examinationLater = 0
        notUnderSurveilanceOtherReason = 0
        notUnderSurveilance = 0
		lagLessThanTwoMonths = 0
		lagBetweenTwoAndSixMonths = 0
		lagLargerThanSixMonths = 0


        ' BOF and EOF both true means an empty recordset, so there is no patient row to read.
        If rs.BOF And rs.EOF Then Return

		' strUSDato1 gives an open start from 1900 for the "planned" checks, while strUSDato2 and
		' strUSdato3 bracket the report period from dateFrom 00:00:01 to dateTo 23:59:59.
		Dim strUSDato1 As String = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), False, "00:00:01")
		Dim strUSDato2 As String = DataKonv.sqlDato(dateFrom, False, "00:00:01")
        Dim strUSdato3 As String = DataKonv.sqlDato(dateTo, False, "23:59:59")
        Dim lastUSDate As String = String.Empty

        ' For "Total", or when none of the three options is checked, sBusinessFilter stays Nothing
        ' and the checks run without a business restriction. businessID is placed into the IN list
        ' as-is, so it may hold a comma-separated list.
        If Not businessID.Equals("Total") Then
            If optRegnskap.Checked Then
                sBusinessFilter = String.Format(" AND RID IN ({0}) ", businessID)
            ElseIf optBehandler.Checked Then
                sBusinessFilter = String.Format(" AND BID IN ({0})", businessID)
            ElseIf optOrganisasjon.Checked Then
                ' The organisation option turns an enterprise ID into all business license IDs
                ' that belong to it through a subquery.
                sBusinessFilter = String.Format(" AND RID IN (SELECT BusinessLicenseID FROM Business WHERE Business.Enterprise_ID = {0})", businessID)
            End If
        End If

        Dim birthDate As Date

        If Not (IsDBNull(rs("BirthDate").Value)) Then
            birthDate = CDate(rs("BirthDate").Value)
        End If

        ' The string form of SisteRecall goes to SettFerdig/SettUs, while the raw field value goes
        ' to RegRecPeriode and RegRecSenere.
        lastUSDate = DataKonv.IkkeNull((rs("SisteRecall").Value))

		' No-thanks has top priority and leaves through Exit Sub, so the three-year examination
		' count below is skipped and stays 0.
		If THStatBas.RegNeiTakk(rs("ActorID").Value, dateTo) Then
			noThanks = 1
			Exit Sub
		Else
            ' Failed-to-come is tested on its own, so it can be 1 alongside finished, examined or
            ' any later outcome.
            If THStatBas.SettIkkeMøtt(rs("ActorID").Value, strUSDato2, strUSdato3, False, sBusinessFilter) Then
				failedToCome = 1
			End If
            ' Finished is checked before examined; the remaining chain runs only when neither was
            ' found in the period.
            If THStatBas.SettFerdig(rs("ActorID").Value, strUSDato2, strUSdato3, lastUSDate, sBusinessFilter) Then
				finished = 1
            ElseIf THStatBas.SettUs(rs("ActorID").Value, strUSDato2, strUSdato3, lastUSDate, sBusinessFilter) Then
                examined = 1
			Else
				' Deceased or quitted patients get patientCount = -1 instead of any status flag;
				' so does a later registration from RegSenere.
				If Not (IsDBNull(rs("RegDeceased").Value)) Or Not (IsDBNull(rs("RegQuitted").Value)) Then
					patientCount = -1
				ElseIf THStatBas.RegSenere(rs("ActorID").Value, dateTo) <> 0 Then 
					patientCount = -1
                ElseIf THStatBas.RegRecPeriode(rs("ActorID").Value, dateFrom, dateTo, rs("SisteRecall").Value) <> 0 Then
                    'RegRecPeriode reg flere recall innen denne perioden (f.eks. 2011 til 2015). Viktig fordi flere recall i denne perioden vil ellers ikke vises i rapporten og recallema blir da "forsvunnet". 
                    'Basert på rapportene kan det også være problem med at recall i 2011 til 2015 kan overskrive hverandre pga har samme recallDate. 
                    'Recall månedens intensjon er jo å få ut en rapport som gir et meget riktig og troverdig bilde av situasjonen.
					lag = 1
                    Dim nullableSisteRecall As Nullable(Of Date)
                    Dim LagInMonths As Integer
                    ' A DBNull recall date becomes an empty Nullable, so lag is still counted but
                    ' no lag bucket is set.
                    nullableSisteRecall = If(IsDBNull(rs("SisteRecall").Value), Nothing, CType(rs("SisteRecall").Value, Date?))
					If nullableSisteRecall.HasValue Then
                        LagInMonths = CType(GetLagInMonths(nullableSisteRecall.Value), Integer)

						' Buckets by whole months: 2 or less counts as "less than two" (2
						' included), 3 to 5 as "between", and 6 or more as "larger". For example,
						' 6 months goes to lagLargerThanSixMonths.
						If LagInMonths <= 2 Then
							lagLessThanTwoMonths = 1
						ElseIf LagInMonths > 2 And LagInMonths < 6 Then
							lagBetweenTwoAndSixMonths = 1
						ElseIf LagInMonths >= 6 Then
							lagLargerThanSixMonths = 1
						End If
					End If
				ElseIf THStatBas.RegRecSenere(rs("ActorID").Value, dateTo, rs("SisteRecall").Value) <> 0 Then
                    ' A recall after the period counts as planned when an examination exists
                    ' anywhere from 1900 up to dateTo; otherwise it counts as examination later.
                    If THStatBas.SettUs(rs("ActorID").Value, strUSDato1, strUSdato3, lastUSDate, sBusinessFilter) Then
						planned = 1
					Else
						examinationLater = 1
					End If
				ElseIf THStatBas.SettTimeavtale(rs("ActorID").Value, dateTo) <> 0 Then
                    ' An appointment is classified the same way as the later-recall branch above.
                    If THStatBas.SettUs(rs("ActorID").Value, strUSDato1, strUSdato3, lastUSDate, sBusinessFilter) Then
						planned = 1
					Else
						examinationLater = 1
					End If
				Else
					' Reached only when no check above matched the patient.
					notUnderSurveilanceOtherReason = 1
				End If
			End If
		End If
        ' GetNoOfUSLastYears takes a list of IDs, so the single patient is wrapped in a one-item
        ' list and the result is cast to Integer.
        Dim pIDs As New List(Of Integer)
        pIDs.Add(CInt(rs("ActorID").Value))
        examinedLastThreeYears = CType(GetNoOfUSLastYears(pIDs, 3), Integer)

        Exit Sub
' Shows the error tagged with the method name and clears it, so the caller never sees an
' exception.
errHandler:
        Call ErrMod.VisErr("frmRptTHD, GetLagByClinicValues")
        Err.Clear()
        Exit Sub
		
	End Sub

	''' <summary>
	''' Returns a WHERE fragment for the alias P. It keeps patients who are still active (not
	''' quitted, deceased or moved) OR who have a status 'U' journal entry with code 24000 or 4000
	''' in the date window. strJournal is inserted into the subquery verbatim, so it must be empty
	''' or begin with AND.
	''' </summary>
	Private Function GetPIDString(ByVal d1 As Date, ByVal d2 As Date, ByVal strJournal As String) As String
		
		Dim strPID As String
		
		strPID = " ((P.RegQuitted IS NULL AND P.RegDeceased IS NULL AND P.RegMoved IS NULL) OR " & _
				"(P.ActorID IN (SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "
		
		' The upper bound is strict against d2 23:59:59, so for d1 = 1 Jan and d2 = 31 Jan entries
		' from 1 Jan 00:00 up to just before 31 Jan 23:59:59 match.
		strPID = strPID & " AND Dato >= " & DataKonv.sqlDato(d1, False, "") & " AND Dato < " & DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "
		
		GetPIDString = strPID
		
	End Function
	''' <summary>
	''' Same window and codes as GetPIDString but without the P alias and with AND. Here a patient
	''' must be active and also have such a journal entry.
	''' </summary>
	Private Function GetPIDStringTears2011(ByVal d1 As Date, ByVal d2 As Date, ByVal strJournal As String) As String

		Dim strPID As String

		strPID = " ((RegQuitted IS NULL And RegDeceased IS NULL And RegMoved IS null) AND " & _
		"(ActorID in(SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "

		strPID = strPID & " AND Dato >= " & DataKonv.sqlDato(d1, False, "") & " AND Dato < " & DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "

		GetPIDStringTears2011 = strPID

	End Function

	''' <summary>
	''' CheckedChanged fires on both check and uncheck; the outer test limits focus moves to the
	''' checking case, with Checked read late-bound under Option Strict Off.
	''' </summary>
	Private Sub GruppeOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GruppeOpt.CheckedChanged
		If eventSender.Checked Then
			If GruppeOpt.Checked Then
				GruppeCbo.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' Exports the grid belonging to the selected tab; a tab name not listed does nothing.
	''' </summary>
	Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name
				modTDBGrid.TDBExportExcel(C1TDBGrid0)
			Case _SSTab_TabPage1.Name
				modTDBGrid.TDBExportExcel(C1TDBGrid)
			Case _SSTab_TabPage2.Name
				' Column 0 is hidden on screen, so it is shown just for the export to include it,
				' then hidden again.
				C1TDBGrid1.Splits(0).DisplayColumns(0).Visible = True
				modTDBGrid.TDBExportExcel(C1TDBGrid1)
				C1TDBGrid1.Splits(0).DisplayColumns(0).Visible = False
			Case _SSTab_TabPage3.Name
				C1TDBGridLibretto.Splits(0).DisplayColumns(0).Visible = True 'VIS idnummer
				modTDBGrid.TDBExportExcel(C1TDBGridLibretto)
				C1TDBGridLibretto.Splits(0).DisplayColumns(0).Visible = False 'SKJUL idnummer

            Case _SSTab_TabPage4.Name
                modTDBGrid.TDBExportExcel(C1TDBGridChild2011EPI)
            Case _SSTab_TabPage5.Name
                modTDBGrid.TDBExportExcel(C1TDBGridChild2011US)
            Case tabLagByClinic.Name
				modTDBGrid.TDBExportExcel(gridLagByClinic)
            Case tabFissureSealing.Name
                modTDBGrid.TDBExportExcel(gridFissureSealing)
        End Select


	End Sub

	''' <summary>
	''' Moves focus to the class text box and selects its text when the class option becomes
	''' checked.
	''' </summary>
	Private Sub KlasseOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KlasseOpt.CheckedChanged
		If eventSender.Checked Then
			If KlasseOpt.Checked Then
				KlasseT.Focus()
				modControl.selText(KlasseT)
			End If
		End If
	End Sub
	
	''' <summary>
	''' During a data fetch the button only sets Stopped instead of closing the form.
	''' </summary>
	Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click
		If HenterData Then
			Stopped = True
		Else
			Me.Close()
		End If
		
	End Sub
	
	''' <summary>
	''' When Død is truthy, counts journal entries with code 5100 dated up to USDato2 and returns
	''' True (-1 as Short) if there are none. It returns 0 when Død is false, when such entries
	''' exist or after an error. USDato2 must already be a SQL date literal.
	''' </summary>
	Private Function RegDød(ByRef PID As Object, ByRef Død As Object, ByRef USDato2 As String) As Short
        Dim rs As New ADODB.Recordset
        Dim SQL As String
        On Error GoTo errHandler

        If Død Then
            ' CLng makes the PID numeric before it is concatenated into the SQL.
            SQL = "SELECT count(*) as noJr FROM Journal WHERE PID = " & CStr(CLng(PID)) & " AND Kode = 5100 AND Dato <= " & USDato2
            rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not (rs("noJr").Value > 0) Then
                RegDød = True
            End If

            rs.Close()
        End If

        rs = Nothing
        Exit Function
errHandler:
        Call ErrMod.VisErr("frmRptTHD, RegDød")
        Err.Clear()
        Exit Function

	End Function
	
	''' <summary>
	''' Returns True (-1 as Short) when the patient has any journal entry with code 5200 to 5299
	''' dated strictly before USDato2; otherwise, or after an error, it returns 0.
	''' </summary>
	Private Function RegUt(ByRef PID As Object, ByRef USDato2 As String) As Short

		Dim rs As New ADODB.Recordset
		Dim SQL As String
        On Error GoTo errHandler

        SQL = "SELECT count(*) as noJr FROM Journal WHERE PID = " & CStr(CLng(PID)) & " AND Kode >= 5200 AND Kode < 5300 AND Dato < " & USDato2
        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If rs("noJr").Value > 0 Then
            RegUt = True
        End If

        rs.Close()

        Exit Function
errHandler:
        Call ErrMod.VisErr("frmRptTHD, RegUt")
        Err.Clear()
        Exit Function

	End Function
	
	
	''' <summary>
	''' Saves the main grid C1TDBGrid0 as a delimited file whatever tab is selected. The export
	''' result is not checked, and any exception shows the resource error message.
	''' </summary>
	Private Sub SavePB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SavePB.Click
		
		Dim dlgSaveReport As New SaveFileDialog
		
		Try
			dlgSaveReport.Title = LoadResString(4656)
			dlgSaveReport.OverwritePrompt = True 'Warning for overwrite
			dlgSaveReport.Filter = LoadResString(4650)
			dlgSaveReport.FileName = "OPUSRAPP.RP1"
			Dim dlgResult As DialogResult = dlgSaveReport.ShowDialog()
			
			' And evaluates both sides; a cancelled dialog fails the first test.
			If dlgResult = DialogResult.OK And dlgSaveReport.FileName <> "" Then
				Dim myExportResults As Boolean
				myExportResults = C1TDBGrid0.ExportToDelimitedFile(dlgSaveReport.FileName, RowSelectorEnum.AllRows)
			End If
		Catch ex As Exception
			Call MsgBox(LoadResString(4657), MsgBoxStyle.Critical)
		End Try
		
	End Sub
	
	''' <summary>
	''' Fills the group combo with a longer list in the Norway public-sector mode (ending with the
	''' literal "V2") and a short list otherwise. Items are appended without clearing, so a second
	''' call would duplicate them.
	''' </summary>
	Private Sub SettGruppe()
		
		On Error GoTo errHandler

        If _isNorwayPublicSector Then
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupB)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE4)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE5)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE6)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE7)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE8)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE9)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupF)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG4)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG5)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupV)
            GruppeCbo.Items.Add("V2")
        Else
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupB)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupF)
        End If
		' Selects the first entry so GruppeCbo.Text is never empty when the header is built.
		GruppeCbo.SelectedIndex = 0
		
		
		Exit Sub
errHandler: 
		Call ErrMod.VisErr("frmRptTHD, SettGruppe")
		Err.Clear()
		
	End Sub
	
	''' <summary>
	''' Prints the grid of the selected tab; the two 2011 child tabs share one routine, told apart
	''' by the flag.
	''' </summary>
	Private Sub SkrivPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkrivPB.Click
        Select Case SSTab.SelectedTab.Name
            Case _SSTab_TabPage0.Name
                PrintC1TDBGRID0()
            Case _SSTab_TabPage1.Name
                PrintC1TDBGRID()
            Case _SSTab_TabPage2.Name
                PrintC1TDBGRID1()
            Case _SSTab_TabPage3.Name
                PrintC1TDBGRIDLibretto()
            Case _SSTab_TabPage4.Name
                PrintBarn2011(False)
            Case _SSTab_TabPage5.Name
                PrintBarn2011(True)
            Case tabLagByClinic.Name
                PrintLagByClinicGrid()
            Case tabFissureSealing.Name
                PrintFissureSealingGrid()

        End Select
		
	End Sub
	
	''' <summary>
	''' Prints C1TDBGrid0 with a header describing the current filters. In portrait mode columns 1,
	''' 3, 4 and 5 are widened by 135, 100, 150 and maxCol for printing and shrunk by the same
	''' amounts afterwards.
	''' </summary>
	Private Sub PrintC1TDBGRID0()
		
		Dim Rpt As rptTrueDBGrid
		Dim strHeader As String
		Dim TeArt As Boolean
		Dim bWidened As Boolean
		
		On Error GoTo errHandler
		
		
		Rpt = New rptTrueDBGrid
		' Landscape follows the formula checkbox; only portrait output gets the widened columns.
		Rpt.bOrientationLandscape = VisFormelChk.Checked 'Landscape
        Rpt.bAlignCenter = True
        Rpt.ReportHeader.Height = 0

        If VisFormelChk.Checked = False Then

            With C1TDBGrid0.Splits(0).DisplayColumns(1)
                .Width = .Width + 135
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(3) 'Fornavn
                .Width = .Width + 100
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(4) 'Etternavn
                .Width = .Width + 150
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(5) 'Adresse
                .Width = .Width + maxCol
            End With
            ' bWidened tells the error handler whether the widening has to be undone.
            bWidened = True

        End If

		strHeader = LoadResString(4667) & ": " & objWkr.CompName
		strHeader = strHeader & " - " & LoadResString(4534) & " " & CreateSchoolNamesString()
		strHeader = strHeader & vbNewLine
		
		TeArt = True
		' With TeArt True each test asks which option is checked; the first checked option in this
		' order supplies the cohort text.
		If Kull3Opt.Checked = TeArt Then
			strHeader = strHeader & Kull3Opt.Text
		ElseIf Kull5Opt.Checked = TeArt Then 
			strHeader = strHeader & Kull5Opt.Text
		ElseIf Kull12Opt.Checked = TeArt Then 
			strHeader = strHeader & Kull12Opt.Text
		ElseIf Kull18Opt.Checked = TeArt Then 
			strHeader = strHeader & Kull18Opt.Text
		ElseIf Kull21Opt.Checked = TeArt Then 
			strHeader = strHeader & Kull21Opt.Text
		ElseIf AnnenAlderOpt.Checked = TeArt Then 
			strHeader = strHeader & AlderT.Text & "-" & LoadResString(4668)
		ElseIf KlasseOpt.Checked = TeArt Then 
			strHeader = strHeader & KlasseOpt.Text & " " & KlasseT.Text
		ElseIf GruppeOpt.Checked = TeArt Then 
			strHeader = strHeader & GruppeOpt.Text & " " & GruppeCbo.Text
		End If

		' Val of non-numeric or empty text is 0, so for example "abc" falls back to the global
		' GLBGrenseMT in the header.
		If Val(txtGrenseMT.Text) > 0 Then
			strHeader = strHeader & ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)
		Else 
			strHeader = strHeader & ", " & lblGrenseMT.Text & " " & CStr(GLBGrenseMT) & "-" & LoadResString(4668)
		End If
		
		' Only indexes 1 and 2 add a gender line; any other index adds nothing.
		Select Case cboKjonn.SelectedIndex
			Case 1
				strHeader = strHeader & ", " & LoadResString(4647) & ": " & LoadResString(4642)
			Case 2
				strHeader = strHeader & ", " & LoadResString(4647) & ": " & LoadResString(4643)
			Case Else
		End Select
		
		
		' The period is either the from-to dates or the selected year, followed by today's date in
		' short date format.
		If optFromTom.Checked Then 
			strHeader = strHeader & ", " & LoadResString(4669) & ": " & CStr(_cboDato_0.Value) & " - " & CStr(_cboDato_1.Value) & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
		Else
			strHeader = strHeader & ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
		End If
		
		
		Rpt.PageSettings.Margins.Left = 0.6
		Rpt.PageSettings.Margins.Top = 0.6
		Rpt.PageSettings.Margins.Right = 0.2
		Rpt.PageSettings.Margins.Bottom = 0.2
		
		Rpt.Grid = C1TDBGrid0
		' The header was set to height 0 earlier and is sized here only once the header text is
		' ready; the label spans the full print width.
		Rpt.ReportHeader.Height = 2
		Rpt.lblHeader.Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
		Rpt.lblHeader.Left = 0
		Rpt.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
		Rpt.lblHeader.Width = Rpt.PrintWidth
		Rpt.lblHeader.Text = strHeader
		OPUS.UI.General.PrintUI.PrintReport((Rpt), OPUS.UI.General.PrintType.GrapeCityGrid)


		' Restores the widths by the same amounts that were added above; bWidened is cleared first
		' so the error handler cannot shrink twice.
		If VisFormelChk.Checked = False Then
            bWidened = False

            With C1TDBGrid0.Splits(0).DisplayColumns(1)
                .Width = .Width - 135
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(3) 'Fornavn
                .Width = .Width - 100
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(4) 'Etternavn
                .Width = .Width - 150
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(5) 'Adresse
                .Width = .Width - maxCol
            End With

        End If
        Exit Sub

' Undoes the widening only if it was applied and not yet restored, then leaves without rethrowing.
errHandler:
        Call ErrMod.VisErr("frmRptTHD, PrintC1TDBGRID0")
        Err.Clear()
        If bWidened Then
            bWidened = False
            With C1TDBGrid0.Splits(0).DisplayColumns(1)
                .Width = .Width - 135
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(3) 'Fornavn
                .Width = .Width - 100
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(4) 'Etternavn
                .Width = .Width - 150
            End With
            With C1TDBGrid0.Splits(0).DisplayColumns(5) 'Adresse
                .Width = .Width - maxCol
            End With
        End If
        Exit Sub

	End Sub
	
	
End Class
