' Prints the form for the single TSkjema row given by TSkjemaID. It reads data over ADO and lays
' it out through ActiveReports events. ReportStart runs first: it sets captions and tooth images,
' binds the report's data source, fills the customer, worker and patient fields, and caches the
' texts for the detail section. Detail_Format then reuses the one Detail section for four passes
' over the same row, counting them in intCount, which ReportStart resets to 1. Vis adapts the
' checkbox layout to the row's optValg value, and the header and footer handlers finish the name
' line, shapes and signature lines.
Option Strict Off
Option Explicit On

Imports pn = OPUS.UI.Praksisnettverk
Imports sbc = OPUS.BusinessLogic.TechnicalApplications

Partial Public Class rpt_TSkjema
	Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Treats each of the first eight characters of the row's TannMerk value as an on/off flag.
	''' Characters 1–4 feed Tann1Valgt(0..3) and Tann1_1..Tann1_4, and characters 5–8 feed
	''' Tann2Valgt(0..3) and Tann2_1..Tann2_4. Each image gets its "on" resource picture when the
	''' flag is true and its "off" picture otherwise; each "on" id is four above the matching "off"
	''' id, for example 164 against 160.
	''' </summary>
	Private Sub TannMerk()
		Dim accRs As New ADODB.Recordset
		Dim i As Short

		On Error GoTo errHandler

		accRs.Open("Select TannMerk From TSkjema Where ID=" & TSkjemaID, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

		' An ID with no row leaves every tooth image as it was.
		If accRs.EOF Then
			accRs.Close()
			Exit Sub
		End If

		' Mid is one-based, so i = 1 reads the first character. For a value of "10000001", only
		' Tann1_1 and Tann2_4 get their "on" pictures.
		i = 1
		Tann1Valgt(0) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann1Valgt(0) Then
			Me.Tann1_1.Image = LoadResPicture(164, 0)
		Else
			Me.Tann1_1.Image = LoadResPicture(160, 0)
		End If

		i = i + 1
		Tann1Valgt(1) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann1Valgt(1) Then
			Me.Tann1_2.Image = LoadResPicture(165, 0)
		Else
			Me.Tann1_2.Image = LoadResPicture(161, 0)
		End If

		i = i + 1
		Tann1Valgt(2) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann1Valgt(2) Then
			Me.Tann1_3.Image = LoadResPicture(166, 0)
		Else
			Me.Tann1_3.Image = LoadResPicture(162, 0)
		End If

		i = i + 1
		Tann1Valgt(3) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann1Valgt(3) Then
			Me.Tann1_4.Image = LoadResPicture(167, 0)
		Else
			Me.Tann1_4.Image = LoadResPicture(163, 0)
		End If

		' The second group of four flags starts at character 5.
		i = i + 1
		Tann2Valgt(0) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann2Valgt(0) Then
			Me.Tann2_1.Image = LoadResPicture(172, 0)
		Else
			Me.Tann2_1.Image = LoadResPicture(168, 0)
		End If

		i = i + 1
		Tann2Valgt(1) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann2Valgt(1) Then
			Me.Tann2_2.Image = LoadResPicture(173, 0)
		Else
			Me.Tann2_2.Image = LoadResPicture(169, 0)
		End If

		i = i + 1
		Tann2Valgt(2) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann2Valgt(2) Then
			Me.Tann2_3.Image = LoadResPicture(174, 0)
		Else
			Me.Tann2_3.Image = LoadResPicture(170, 0)
		End If

		i = i + 1
		Tann2Valgt(3) = Mid(accRs.Fields("TannMerk").Value, i, 1)
		If Tann2Valgt(3) Then
			Me.Tann2_4.Image = LoadResPicture(175, 0)
		Else
			Me.Tann2_4.Image = LoadResPicture(171, 0)
		End If
		accRs.Close()
		Exit Sub

' Any failure lands here, for example a value shorter than eight characters or a character that
' can't be read as a flag. The error is discarded and the recordset is closed if it is still open.
' Images set before the failure keep their new pictures, and the rest keep whatever they had.
errHandler: 
		Err.Clear()
		If accRs.State = ADODB.ObjectStateEnum.adStateOpen Then accRs.Close()
	End Sub

	''' <summary>
	''' Sets captions from numbered resource strings. Some controls share an id: CheckBox12 and
	''' CheckBox13 both use 8158, CheckBox34 and CheckBox36 use 8152, and CheckBox28 and CheckBox43
	''' use 7247.
	''' </summary>
	Private Sub Translate()
		Me.Label52.Text = LoadResString(7222)
		Me.Label58.Text = LoadResString(7220)
		Me.Label51.Text = LoadResString(7221)
		Me.Label34.Text = LoadResString(7201)
		Me.Label38.Text = LoadResString(7202)
		Me.Label41.Text = LoadResString(9)
		Me.Label40.Text = LoadResString(7206)
		Me.Label56.Text = LoadResString(7209)
		Me.Label46.Text = LoadResString(16)
		Me.Label1.Text = LoadResString(7239)
		Me.Label35.Text = LoadResString(7203)
		Me.Label36.Text = LoadResString(7205)
		Me.Label57.Text = LoadResString(7208)
		Me.Label39.Text = LoadResString(7204)
		Me.Label42.Text = LoadResString(7238)
		Me.Label53.Text = LoadResString(7211)
		Me.Label54.Text = LoadResString(7213)
		Me.Label45.Text = LoadResString(10)
		Me.Label37.Text = LoadResString(7207)
		Me.CheckBox1.Text = LoadResString(7218)
		Me.CheckBox3.Text = LoadResString(7219)
		Me.Label70.Text = LoadResString(7212)
		Me.Label69.Text = LoadResString(1217)
		Me.CheckBox4.Text = LoadResString(8169)
		Me.CheckBox5.Text = LoadResString(8168)
		Me.CheckBox6.Text = LoadResString(8167)
		Me.CheckBox7.Text = LoadResString(8166)
		Me.CheckBox8.Text = LoadResString(8165)
		Me.CheckBox9.Text = LoadResString(8164)
		Me.CheckBox10.Text = LoadResString(8163)
		Me.CheckBox11.Text = LoadResString(8161)
		Me.Label68.Text = LoadResString(8160)
		Me.Label67.Text = LoadResString(8159)
		Me.CheckBox12.Text = LoadResString(8158)
		Me.CheckBox13.Text = LoadResString(8158)
		Me.CheckBox14.Text = LoadResString(8157)
		Me.CheckBox15.Text = LoadResString(8156)
		Me.CheckBox16.Text = LoadResString(8155)
		Me.CheckBox17.Text = LoadResString(8154)
		Me.CheckBox18.Text = LoadResString(8162)
		Me.CheckBox19.Text = LoadResString(8153)
		Me.CheckBox20.Text = LoadResString(7255)
		Me.CheckBox21.Text = LoadResString(7254)
		Me.CheckBox22.Text = LoadResString(7253)
		Me.CheckBox23.Text = LoadResString(7252)
		Me.CheckBox24.Text = LoadResString(7251)
		Me.CheckBox25.Text = LoadResString(7250)
		Me.CheckBox26.Text = LoadResString(7249)
		Me.CheckBox27.Text = LoadResString(7248)
		Me.CheckBox28.Text = LoadResString(7247)
		Me.CheckBox29.Text = LoadResString(7246)
		Me.CheckBox30.Text = LoadResString(7245)
		Me.CheckBox31.Text = LoadResString(7244)
		Me.CheckBox32.Text = LoadResString(7243)
		Me.CheckBox33.Text = LoadResString(7242)
		Me.CheckBox34.Text = LoadResString(8152)
		Me.CheckBox35.Text = LoadResString(7256)
		Me.CheckBox36.Text = LoadResString(8152)
		Me.CheckBox37.Text = LoadResString(7264)
		Me.CheckBox38.Text = LoadResString(7269)
		Me.CheckBox39.Text = LoadResString(7268)
		Me.CheckBox40.Text = LoadResString(7267)
		Me.CheckBox41.Text = LoadResString(7266)
		Me.CheckBox42.Text = LoadResString(7265)
		Me.CheckBox43.Text = LoadResString(7247)
		Me.CheckBox44.Text = LoadResString(7263)
		Me.CheckBox45.Text = LoadResString(7262)
		Me.CheckBox46.Text = LoadResString(7261)
		Me.CheckBox47.Text = LoadResString(7260)
		Me.CheckBox48.Text = LoadResString(7259)
		Me.CheckBox49.Text = LoadResString(7258)
		Me.CheckBox50.Text = LoadResString(7257)
		Me.CheckBox51.Text = LoadResString(7240)
		Me.chkDesinfisert.Text = LoadResString(8576)
		' The last six captions come from the typed ProjectResources class rather than from
		' numbered strings.
		lblPasMobile.Text = ProjectResources.frm_Tekniker_lblPasMobile
		lblPatPhone.Text = ProjectResources.frm_Tekniker_lblPasTel
		lblExpAndSign.Text = ProjectResources.TSkjema_ExpAndSign
		lblExplanation.Text = ProjectResources.TSkjema_Explanation
		lblWorkDoneBy.Text = ProjectResources.TSkjema_WorkDoneBy
		lblApprovedBy.Text = ProjectResources.TSkjema_ApprovedBy

		' lblExplanation gets its text but is then hidden, so it stays off the printout unless
		' other code shows it again.
		lblExplanation.Visible = False
	End Sub

    ''' <summary>
    ''' Takes the row's optValg value. Both 1 and 2 hide the same fifteen checkboxes,
    ''' txtMetallkantB, txtMetallkantL, Label67 and Label68, and then each value moves its own
    ''' checkbox set into three columns. Any other value, including 0, leaves the designer layout
    ''' unchanged.
    ''' </summary>
    Private Sub Vis(ByVal Vis As Integer)
        If Vis = 1 Or Vis = 2 Then
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBox9.Visible = False
            CheckBox10.Visible = False
            CheckBox18.Visible = False
            CheckBox11.Visible = False
            CheckBox12.Visible = False
            CheckBox13.Visible = False
            CheckBox14.Visible = False
            CheckBox15.Visible = False
            CheckBox16.Visible = False
            CheckBox17.Visible = False
            txtMetallkantB.Visible = False
            txtMetallkantL.Visible = False
            Label67.Visible = False
            Label68.Visible = False
        End If

        If Vis = 2 Then 'print venstre
            ' Left positions are in ActiveReports units (inches). The columns sit at 5.2, 6.5 and
            ' 8 and take six, six and five boxes here.
            CheckBox19.Left = 5.2
            CheckBox20.Left = 5.2
            CheckBox21.Left = 5.2
            CheckBox22.Left = 5.2
            CheckBox23.Left = 5.2
            CheckBox24.Left = 5.2
            CheckBox25.Left = 6.5
            CheckBox26.Left = 6.5
            CheckBox27.Left = 6.5
            CheckBox28.Left = 6.5
            CheckBox29.Left = 6.5
            CheckBox30.Left = 6.5
            CheckBox31.Left = 8
            CheckBox32.Left = 8
            CheckBox33.Left = 8
            CheckBox34.Left = 8
            CheckBox51.Left = 8
        End If

        If Vis = 1 Then 'print hoger

            ' Uses the same three columns, holding six, five and five boxes for this set.
            CheckBox35.Left = 5.2
            CheckBox36.Left = 5.2
            CheckBox37.Left = 5.2
            CheckBox38.Left = 5.2
            CheckBox39.Left = 5.2
            CheckBox40.Left = 5.2
            CheckBox41.Left = 6.5
            CheckBox42.Left = 6.5
            CheckBox43.Left = 6.5
            CheckBox44.Left = 6.5
            CheckBox45.Left = 6.5
            CheckBox46.Left = 8
            CheckBox47.Left = 8
            CheckBox48.Left = 8
            CheckBox49.Left = 8
            CheckBox50.Left = 8
        End If
    End Sub

    ''' <summary>
    ''' Captions and tooth images are set up before any data is read. intCount is reset so that
    ''' every run starts Detail_Format at its first pass.
    ''' </summary>
    Private Sub rpt_TSkjema_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim strCriteria As String 'Select tekst
        Dim objConnection As DataDynamics.ActiveReports.DataSources.OleDBDataSource 'the connection that will be used at runtime

        Translate()
        SettTenner()
        TannMerk()
        SetToothNr()
        intCount = 1

        ' The printed date is the current date, not a value from the row.
        Me.Dato.Text = Format(Now(), "Short Date")

        ' The left join keeps the form row even when KID has no matching Customer. The code then
        ' reads that row without an EOF check, so it expects TSkjemaID to exist.
        strCriteria = "SELECT TSkjema.*, Customer.CompanyName, Customer.FirstName, Customer.Address1, Customer.Address2, Customer.PostalCode, Customer.City " & "FROM (TSkjema LEFT JOIN Customer ON TSkjema.KID = Customer.ActorID) " & "WHERE (((TSkjema.ID)=" & CStr(TSkjemaID) & "));" 'SOME LOGIC BUILDS THE CRITERIA

        objConnection = New DataDynamics.ActiveReports.DataSources.OleDBDataSource()
        objConnection.ConnectionString = AdoCon.ConnectionString

        objConnection.SQL = strCriteria

        ' The report's bound data source runs the same SQL. rsTemp opens the row separately on
        ' AdoCon for the values set by hand below.
        Me.DataSource = objConnection
        rsTemp = New ADODB.Recordset()
        rsTemp.Open(strCriteria, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Address boxes are filled from PasVelgSimple, not from the joined Customer columns. A KID
        ' of 0, or a lookup whose ActorID is 0, blanks all five boxes.
        If BNum(rsTemp.Fields("KID").Value) <> 0 Then
            With PasVelgSimple(rsTemp.Fields("KID").Value).DataSimple
                If .ActorID <> 0 Then
                    Me.txtFirma.Text = .DisplayedName
                    Me.txtAdr1.Text = .Address1
                    Me.txtAdr2.Text = .Address2
                    Me.txtPost.Text = .PostalCode
                    Me.txtPoststedsnavn.Text = .City
                Else
                    Me.txtFirma.Text = ""
                    Me.txtAdr1.Text = ""
                    Me.txtAdr2.Text = ""
                    Me.txtPost.Text = ""
                    Me.txtPoststedsnavn.Text = ""
                End If
            End With
        Else
            Me.txtFirma.Text = ""
            Me.txtAdr1.Text = ""
            Me.txtAdr2.Text = ""
            Me.txtPost.Text = ""
            Me.txtPoststedsnavn.Text = ""
        End If

        'Tekniker Navn
        Dim strSQL As String
        ' Finds the journal entry with code 32100 that refers to this form for the same patient.
        ' PID must be read here, before rsTemp is closed and replaced.
        strSQL = "SELECT BID, RID FROM Journal WHERE Kode = " & 32100 & " AND PID = " & rsTemp.Fields("PID").Value & " AND RefTBID = " & TSkjemaID
        rsTemp.Close()
        rsTemp = New ADODB.Recordset()
        rsTemp.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        If rsTemp.EOF = False Then
            ' When an entry exists, its BID and RID set up WkrPrint after passing through
            ' IkkeNullTall and CInt. Otherwise the current pubWID and pubCID pair is used.
            UpgradeSupport.WkrPrint.IniWorker(CInt(DataKonv.IkkeNullTall(rsTemp.Fields("BID").Value)), CInt(DataKonv.IkkeNullTall(rsTemp.Fields("RID").Value)))
        Else
            UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)
        End If

        'Leser inn data
        rsTemp.Close()
        ' The form row is opened again because rsTemp was reused for the journal query, and
        ' optValg, the text columns and PID are still needed.
        rsTemp = New ADODB.Recordset()
        rsTemp.Open(strCriteria, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        UpgradeSupport.WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
        Me.C1.Text = WkrPrint.PrintLine_Renamed(1)
        Me.C2.Text = WkrPrint.PrintLine_Renamed(2)
        Me.C3.Text = WkrPrint.PrintLine_Renamed(3)
        Me.C4.Text = WkrPrint.PrintLine_Renamed(4)
        Me.C5.Text = WkrPrint.PrintLine_Renamed(5)

        'Labels
        Vis(rsTemp.Fields("optValg").Value)

        ' The texts are stored in fields because Detail_Format shows them one per pass, after this
        ' recordset has been closed. IkkeNull is applied to each column before it is stored.
        strAttach = DataKonv.IkkeNull(rsTemp.Fields("Vedlegg").Value)
        strJobDescription = DataKonv.IkkeNull(rsTemp.Fields("Arbeid").Value)
        strColour = DataKonv.IkkeNull(rsTemp.Fields("Farge").Value)
        strComments = DataKonv.IkkeNull(rsTemp.Fields("Kommentar").Value)
        strDentalLabComments = DataKonv.IkkeNull(rsTemp.Fields("TeknKommentar").Value)

        'PAS fødselsnr
        Dim grp_CounterSettings As OPUS.General.GroupSetting
        grp_CounterSettings = New OPUS.Global.OpusSetting(False).GetSettingGroup(11000)

        ' The FullPatNum flag from setting group 11000 is checked first and wins over
        ' BirthDateReplacePatNo. When neither flag is set, txtPasFDato stays blank.
        If CBool(grp_CounterSettings(OPUS.Main.ComputerSettings.FullPatNum).Value) = True Then
            With PasVelgSimple(CInt(rsTemp.Fields("PID").Value)).DataSimple
                txtPasFDato.Text = PASIENT.CreatePersonalNumber(.BirthDate, .PasPersNr, False, True)
            End With
        ElseIf CBool(grp_CounterSettings(OPUS.Main.ComputerSettings.BirthDateReplacePatNo).Value) = True Then
            With PasVelgSimple(CInt(rsTemp.Fields("PID").Value)).DataSimple
                txtPasFDato.Text = CStr(.BirthDate)
            End With

        Else
            txtPasFDato.Text = ""

        End If

        ' The phone setting is separate from the identity choice above. When it is set, both
        ' numbers come from the PasVelgNormal record; otherwise both boxes are blank.
        If CBool(grp_CounterSettings(OPUS.Main.ComputerSettings.PatPhoneDsk).Value) = True Then
            With PasVelgNormal(CInt(rsTemp.Fields("PID").Value)).Data
                txtPasTel.Text = .PhoneHome
                txtPasTelMobile.Text = .PhoneMobile
            End With

        Else
            txtPasTel.Text = ""
            txtPasTelMobile.Text = ""
        End If
        rsTemp.Close()

    End Sub

    ''' <summary>
    ''' Runs on every detail pass, so Shape1 is stretched to the height the section reached after
    ''' its text was formatted.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Me.Shape1.Height = Detail.Height
    End Sub

    ''' <summary>
    ''' Each pass picks a headline and fills txtData with the cached text: pass 1 uses strAttach, 2
    ''' strJobDescription, 3 strColour and 4 strComments. Passes 2 to 4 call HideControls first.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        Dim GopPrint As Boolean

        If intCount <= 4 Then
            GopPrint = False
            Select Case intCount
                Case 1
                    Me.lblHeadline.Text = LoadResString(7217)
                    txtData.Text = strAttach
                    GopPrint = True
                Case 2
                    Call HideControls()
                    Me.lblHeadline.Text = OPUS.General.Functions.GetRightText(LoadResString(7214))
                    txtData.Text = strJobDescription
                    GopPrint = True
                Case 3
                    Call HideControls()
                    Me.lblHeadline.Text = LoadResString(7216)
                    txtData.Text = strColour
                    GopPrint = True
                Case 4
                    Call HideControls()
                    Me.lblHeadline.Text = LoadResString(7215)
                    txtData.Text = strComments
                    GopPrint = True

            End Select

            ' Trace: on pass 1, intCount goes to 2, so no NextRecord is set and the same row is
            ' formatted again. Pass 4 moves intCount to 5, which adds NextRecord and ends the
            ' cycle. After that intCount stays above 4, and this handler leaves LayoutAction
            ' alone.
            intCount = intCount + 1

            If GopPrint Then
                ' Only the last pass, when intCount reaches 5, adds NextRecord to the layout
                ' action.
                If intCount < 5 Then
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                Else
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                End If
            End If
        End If

    End Sub

    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
        ' Trimming removes the joining space when either box is empty; for example, "" and "B"
        ' give "B".
        Me.txtPasnavn.Text = LTrim(RTrim(TextBox1.Text & " " & TextBox2.Text))

    End Sub

    ''' <summary>
    ''' Shape6 follows the footer's final height, just as Shape1 follows the detail height. The two
    ''' signature lines are shown here, at footer time.
    ''' </summary>
    Private Sub ReportFooter_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportFooter.Format

        Me.Shape6.Height = ReportFooter.Height
        Me.lineTechSignature.Visible = True
        Me.lineDentSignature.Visible = True
    End Sub

End Class
