' Left out: frm_KjeveOrt members moved unchanged out of its pieces; they wait for FacadHelper (OPUS.BusinessLogic.Helpers),
' the reader of the Facad plugin's XML file, which stands nowhere (first error: Type 'FacadHelper' is not defined).

Partial Friend Class frm_KjeveOrt

    ' From frm_KjeveOrt.vb
    ''' <summary>
    ''' Nothing until assigned; any call through it before then throws NullReferenceException.
    ''' </summary>
    Private fcHelper As FacadHelper

    ' From frm_KjeveOrt.8.vb; waits for: Type 'FacadHelper' is not defined (fcHelper)
	Private Sub LoadFacadXML()
		Try
			Dim xmlFileName As String = CallFacadAppToGenerateXML()

			' The helper must finish reading the file before it is deleted on the next line. After
			' that the data exists only in the helper's DataSet.
			fcHelper = New OPUS.BusinessLogic.Helpers.FacadHelper(xmlFileName)
			fcHelper.TryToDelete(xmlFileName)

			' This is set as soon as the file has loaded, even if CheckFacadErrors then blocks
			' binding. It stays False only when generating or reading the file throws.
			_facadLoaded = True

			If CheckFacadErrors() Then
				DataBindCboAndTxtToFacad()
			End If

		Catch ex As Exception
			VisErr(Me, ex, "Unable to Load XML from Facad Plugin. " + "frm_KjeveOrt.LoadFacadXML()")
		End Try
	End Sub
    ' From frm_KjeveOrt.8.vb; waits for: Type 'FacadHelper' is not defined (fcHelper)
	''' <summary>
	''' Call this only once per helper. A second call would add the same columns and bindings again,
	''' which throws and is reported through VisErr.
	''' </summary>
	Private Sub DataBindCboAndTxtToFacad()

		Try
			If fcHelper.facadDS.Tables.Contains("Case") Then
				' This is a computed display column, e.g. name "A" and time "1" give "A - 1".
				fcHelper.facadDS.Tables("Case").Columns.Add("DisplayMemberValue")
				For Each casesRow As System.Data.DataRow In fcHelper.facadDS.Tables("Case").Rows
					Dim FullCaseName = casesRow("name") + " - " + casesRow("time")
					casesRow("DisplayMemberValue") = FullCaseName
				Next

				With cboFacadTracings
					' Binding a table with rows raises SelectedIndexChanged, so the first tracing
					' is loaded here. Any exception from that handler lands in this Try.
					.DataSource = fcHelper.facadDS.Tables("Case")     ' Choose from Data Bind the Table
					.DisplayMember = "DisplayMemberValue"     ' Choose field to display
					' ValueMember is set, but the tracing handler looks rows up by position, which
					' relies on the combo keeping the table's row order.
					.ValueMember = "case_id"        'Choose ID to be ref.
				End With
			End If

			If fcHelper.facadDS.Tables.Contains("patient") Then
				fcHelper.facadDS.Tables("patient").Columns.Add("fullname")
				For Each patientsRow As System.Data.DataRow In fcHelper.facadDS.Tables("patient").Rows
					Dim patientname = patientsRow("name") + " " + patientsRow("familyname")
					patientsRow("fullname") = patientname
				Next

				' These bindings show the DataSet's current patient row, which is the first one
				' unless the position is moved.
				txtFacadPatientID.DataBindings.Add("Text", fcHelper.facadDS, "patient.id")
				txtFacadPatientName.DataBindings.Add("Text", fcHelper.facadDS, "patient.fullname")
			End If


		Catch ex As Exception
			VisErr(Me, ex, "Unable to retrieve and bind data from facade XML. " + "frm_KjeveOrt.DataBindCboAndTxtToFacad()")
		End Try
	End Sub
    ' From frm_KjeveOrt.8.vb; waits for: Type 'FacadHelper' is not defined (fcHelper)
	Private Sub cboFacadTracings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFacadTracings.SelectedIndexChanged
		grdViewFacad.Columns.Clear()
		grdViewFacad.AutoGenerateColumns = False
		grdViewFacad.ColumnHeadersVisible = True
		Dim table As New DataTable

		' The combo position is passed, not case_id. It must match the row order in the helper's
		' data.
		table = fcHelper.GetTracing(cboFacadTracings.SelectedIndex)

		grdViewFacad.DataSource = table
		grdViewFacad.OpusCreateColumn("name", "Ceph Name")
		grdViewFacad.OpusCreateColumn("value", "Value")
		grdViewFacad.OpusCreateColumn("value_plan", "Planned")
		grdViewFacad.OpusCreateColumn("norm", "Norm")
		grdViewFacad.OpusCreateColumn("unit", "Unit")
		grdViewFacad.OpusCreateColumn("dev", "Dev")
		grdViewFacad.OpusCreateColumn("dev_plan", "Dev P")
		grdViewFacad.Columns("unit").Width = 42
		grdViewFacad.Columns("name").Width = 120


		Dim table2 As New DataTable
		table2 = fcHelper.GetAnalysis(cboFacadTracings.SelectedIndex)

		' Expects at least one analysis row with a "comment" column. Otherwise the exception goes
		' to the caller, or to the binding's Try when raised from there.
		txtFacadAnalysis.Text = table2.Rows(0).Item("comment").ToString()

		' When a tracing has no image data, the picture box keeps whatever image was shown before.
		If (fcHelper.GetDecodedImDataFromXML(cboFacadTracings.SelectedIndex).Length <> 0) Then
			picBoxFacadImage.Image = Image.FromStream((fcHelper.GetDecodedImDataFromXML(cboFacadTracings.SelectedIndex)))
		End If
	End Sub
    ' From frm_KjeveOrt.2.vb; waits for: Type 'FacadHelper' is not defined (fcHelper)
    ''' <summary>
    ''' Reads only the first row of the scan tool's error report, so the report must hold at least
    ''' one row. Returns True only when error_msg is exactly "Ok"; any other text, including an
    ''' empty one, counts as an error.
    ''' </summary>
    Private Function CheckFacadErrors() As Boolean
        Dim lResult As Boolean = False
        ' Declared as Object, so Rows and Item are resolved at run time and a wrong shape fails
        ' only when the code runs.
        Dim lError As Object

        lError = fcHelper.CheckForErrors()

        ' Both boxes are filled before the check, so the report is on screen whether or not it
        ' passes.
        txtPatientFound.Text = lError.Rows(0).Item("patient_found").ToString
        txtErrorMessage.Text = lError.Rows(0).Item("error_msg").ToString
        If txtErrorMessage.Text = "Ok" Then
            lResult = True
        Else
            lResult = False
        End If

        Return lResult
    End Function
    ' From frm_KjeveOrt.2.vb; waits for: 'LoadFacadXML' is not declared (it waits above)
    ''' <summary>
    ''' An empty command for this link entry means the scan tool isn't installed. The removal uses
    ''' index 8, so it relies on the scan page still sitting at index 8 when this runs.
    ''' </summary>
    Private Sub ActivateFacadIfInstalled()
        If String.IsNullOrEmpty(modDigitalNorrador.GlbXRayLink(19).Cmd) Then
            HideTabPage(ssTab.TabPages(8))
        Else
            ' Loads the data before selecting the tab, so the data is ready when the page first
            ' shows.
            LoadFacadXML()
            ' Setting SelectedIndex raises SelectedIndexChanged when the index changes, and that
            ' handler turns off Save2 and New for this tab.
            ssTab.SelectedIndex = 8
        End If
    End Sub
    ' From frm_KjeveOrt.2.vb; waits for: 'LoadFacadXML' is not declared (it waits above)
    Private Sub ssTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ssTab.SelectedIndexChanged

        ' Control.Contains looks only at current child controls. Once the scan page has been
        ' removed, this whole block is skipped and the Save2 and New buttons keep their state.
        If ssTab.Contains(_ssTab_TabPage8) Then
            ' Tabs are matched by Name. Another page with the same name would also disable saving.
            If ssTab.SelectedTab.Name = _ssTab_TabPage8.Name Then
                cmdSave2.Enabled = False
                cmdNew.Enabled = False
            Else
                cmdSave2.Enabled = True
                cmdNew.Enabled = True
            End If


            ' Loads only while _facadLoaded is False. The flag starts False, so the first visit to
            ' the tab triggers a load.
            If ssTab.SelectedTab.Name = _ssTab_TabPage8.Name And _facadLoaded = False Then
                LoadFacadXML()
            End If
        End If

    End Sub
    ' From frm_KjeveOrt.7.vb; waits for: 'ActivateFacadIfInstalled' is not declared (it waits above)
    Private Sub frm_KjeveOrt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()
        ' bLoading stays True while the lists are filled and is cleared before BlankFelter and
        ' HentData run.
        bLoading = True
        SetPermission()
        ' Resource ids 5913-5920 are also used for cboModell_Angle, so the two lists keep the same
        ' order and indexes.
        cboKlinisk_Angle.Items.Add(LoadResString(5913))
        cboKlinisk_Angle.Items.Add(LoadResString(5914))
        cboKlinisk_Angle.Items.Add(LoadResString(5915))
        cboKlinisk_Angle.Items.Add(LoadResString(5916))
        cboKlinisk_Angle.Items.Add(LoadResString(5917))
        cboKlinisk_Angle.Items.Add(LoadResString(5918))
        cboKlinisk_Angle.Items.Add(LoadResString(5919))
        cboKlinisk_Angle.Items.Add(LoadResString(5920))
        cboKlinisk_Angle.SelectedIndex = 0

        ' i is a Short and is reused by every loop in this method, including the tab page loop.
        Dim i As Short
        For i = -10 To 20
            If i <= 0 Then
                cboKlinisk_Overbitt(0).Items.Add(CStr(i))
                cboKlinisk_Overbitt(1).Items.Add(CStr(i))
            Else
                cboKlinisk_Overbitt(0).Items.Add("+" & CStr(i))
                cboKlinisk_Overbitt(1).Items.Add("+" & CStr(i))
            End If
        Next i
        ' 31 entries from -10 to +20, so index 10 is "0" (10 - 10 = 0).
        cboKlinisk_Overbitt(0).SelectedIndex = 10
        cboKlinisk_Overbitt(1).SelectedIndex = 10
        cboKlinisk_Overbitt(2).Items.Add("")
        cboKlinisk_Overbitt(2).Items.Add(LoadResString(5921))
        cboKlinisk_Overbitt(2).Items.Add(LoadResString(5922))
        cboKlinisk_Overbitt(2).SelectedIndex = 0


        For i = -15 To -1
            cboKlinisk_TannRel(0).Items.Add(CStr(i))
            cboKlinisk_TannRel(1).Items.Add(CStr(i))
            cboKlinisk_TannRel(2).Items.Add(CStr(i))
            cboKlinisk_TannRel(3).Items.Add(CStr(i))
        Next i
        cboKlinisk_TannRel(0).Items.Add("0")
        cboKlinisk_TannRel(1).Items.Add("0")
        cboKlinisk_TannRel(2).Items.Add("0")
        cboKlinisk_TannRel(3).Items.Add("0")
        cboKlinisk_TannRel(0).Items.Add("-")
        cboKlinisk_TannRel(1).Items.Add("-")
        cboKlinisk_TannRel(2).Items.Add("-")
        cboKlinisk_TannRel(3).Items.Add("-")
        For i = 1 To 15
            cboKlinisk_TannRel(0).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(1).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(2).Items.Add("+" & CStr(i))
            cboKlinisk_TannRel(3).Items.Add("+" & CStr(i))
        Next i
        ' Indexes 0-14 hold -15..-1, index 15 holds "0", index 16 holds "-" and 17-31 hold
        ' +1..+15, so index 15 is the "0" entry.
        cboKlinisk_TannRel(0).SelectedIndex = 15
        cboKlinisk_TannRel(1).SelectedIndex = 15
        cboKlinisk_TannRel(2).SelectedIndex = 15
        cboKlinisk_TannRel(3).SelectedIndex = 15


        cboKlinisk_Profil.Items.Add("")
        cboKlinisk_Profil.Items.Add(LoadResString(5923))
        cboKlinisk_Profil.Items.Add(LoadResString(5924))
        cboKlinisk_Profil.Items.Add(LoadResString(5925))
        cboKlinisk_Profil.SelectedIndex = 0

        cboKlinisk_Periodontal.Items.Add("")
        cboKlinisk_Periodontal.Items.Add(LoadResString(5926))
        cboKlinisk_Periodontal.Items.Add(LoadResString(5927))
        cboKlinisk_Periodontal.Items.Add(LoadResString(5928))
        cboKlinisk_Periodontal.SelectedIndex = 0

        LoadControls()

        Dim x As Short
        x = 35
        ' ItemData runs from 35 down to 0, always i + 15, so "+20" carries 35, "0" carries 15 and
        ' "-15" carries 0; the list is descending, unlike cboModell_Plass.
        For i = 20 To -15 Step -1 'Velger å starte med + 20 ved vanlig modelloppsett men plass bør vel gå helt til -15 dersom tanntap?!
            If i <= 0 Then
                cboKlinisk_Plass(0).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(1).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(2).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(3).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(4).Items.Add(New VB6.ListBoxItem(CStr(i), x))
                cboKlinisk_Plass(5).Items.Add(New VB6.ListBoxItem(CStr(i), x))
            Else
                cboKlinisk_Plass(0).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(1).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(2).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(3).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(4).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
                cboKlinisk_Plass(5).Items.Add(New VB6.ListBoxItem("+" & CStr(i), x))
            End If
            x = x - 1
        Next i
        ' The list starts at +20, so index 20 is the "0" entry (20 - 0 = 20).
        cboKlinisk_Plass(0).SelectedIndex = 20
        cboKlinisk_Plass(1).SelectedIndex = 20
        cboKlinisk_Plass(2).SelectedIndex = 20
        cboKlinisk_Plass(3).SelectedIndex = 20
        cboKlinisk_Plass(4).SelectedIndex = 20
        cboKlinisk_Plass(5).SelectedIndex = 20
        cboKlinisk_Leppe.Items.Add("")
        cboKlinisk_Leppe.Items.Add(LoadResString(5935))
        cboKlinisk_Leppe.Items.Add(LoadResString(5936))
        cboKlinisk_Leppe.SelectedIndex = 0

        cboKlinisk_LeppeSmile.Items.Add("")
        ' The same resource string is used twice, told apart only by the "> 2" and "< 2" suffixes.
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5937) & " > 2")
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5937) & " < 2")
        cboKlinisk_LeppeSmile.Items.Add(LoadResString(5938))
        cboKlinisk_LeppeSmile.SelectedIndex = 0

        cboKlinisk_Puste.Items.Add("")
        cboKlinisk_Puste.Items.Add(LoadResString(5939))
        cboKlinisk_Puste.Items.Add(LoadResString(5940))
        cboKlinisk_Puste.SelectedIndex = 0

        cboKlinisk_MidtLinje(0).Items.Add("")
        cboKlinisk_MidtLinje(1).Items.Add("")
        cboKlinisk_MidtLinje(2).Items.Add("")
        cboKlinisk_MidtLinje(3).Items.Add("")
        For i = 1 To 9
            cboKlinisk_MidtLinje(0).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(1).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(2).Items.Add(CStr(i))
            cboKlinisk_MidtLinje(3).Items.Add(CStr(i))
        Next i

        cboKlinisk_Tvang.Items.Add("")
        cboKlinisk_Tvang.Items.Add(LoadResString(5941))
        cboKlinisk_Tvang.Items.Add(LoadResString(5942))
        cboKlinisk_Tvang.Items.Add(LoadResString(5943))
        cboKlinisk_Tvang.Items.Add(LoadResString(5944))

        txtKlinisk1(0).Text = "" 'nedre tannbue kroppsbeveg
        txtKlinisk1(1).Text = "" 'Okklusjonsakse

        'forskjell i _klinisk1 er over=b0 under=b1

        cboModell_Angle.Items.Add(LoadResString(5913))
        cboModell_Angle.Items.Add(LoadResString(5914))
        cboModell_Angle.Items.Add(LoadResString(5915))
        cboModell_Angle.Items.Add(LoadResString(5916))
        cboModell_Angle.Items.Add(LoadResString(5917))
        cboModell_Angle.Items.Add(LoadResString(5918))
        cboModell_Angle.Items.Add(LoadResString(5919))
        cboModell_Angle.Items.Add(LoadResString(5920))
        cboModell_Angle.SelectedIndex = 0

        For i = -15 To -1 'Bør vel være dette, overbitt + - 0 der 0 er kant i kant
            cboModell_TannRel(0).Items.Add(CStr(i))
            cboModell_TannRel(1).Items.Add(CStr(i))
            cboModell_TannRel(2).Items.Add(CStr(i))
            cboModell_TannRel(3).Items.Add(CStr(i))
        Next i
        cboModell_TannRel(0).Items.Add("0")
        cboModell_TannRel(1).Items.Add("0")
        cboModell_TannRel(2).Items.Add("0")
        cboModell_TannRel(3).Items.Add("0")
        cboModell_TannRel(0).Items.Add("-") '0-1
        cboModell_TannRel(1).Items.Add("-")
        cboModell_TannRel(2).Items.Add("-")
        cboModell_TannRel(3).Items.Add("-")
        For i = 1 To 15
            cboModell_TannRel(0).Items.Add("+" & CStr(i))
            cboModell_TannRel(1).Items.Add("+" & CStr(i))
            cboModell_TannRel(2).Items.Add("+" & CStr(i))
            cboModell_TannRel(3).Items.Add("+" & CStr(i))
        Next i
        ' Same layout as cboKlinisk_TannRel, so index 15 is again the "0" entry and "-" sits
        ' between 0 and +1.
        cboModell_TannRel(0).SelectedIndex = 15
        cboModell_TannRel(1).SelectedIndex = 15
        cboModell_TannRel(2).SelectedIndex = 15
        cboModell_TannRel(3).SelectedIndex = 15

        cboModell_MidtLinje(0).Items.Add("")
        cboModell_MidtLinje(1).Items.Add("")
        cboModell_MidtLinje(2).Items.Add("")
        cboModell_MidtLinje(3).Items.Add("")
        For i = 1 To 9
            cboModell_MidtLinje(0).Items.Add(CStr(i))
            cboModell_MidtLinje(1).Items.Add(CStr(i))
            cboModell_MidtLinje(2).Items.Add(CStr(i))
            cboModell_MidtLinje(3).Items.Add(CStr(i))
        Next i

        cboModell_Tvang.Items.Add("")
        cboModell_Tvang.Items.Add(LoadResString(5941))
        cboModell_Tvang.Items.Add(LoadResString(5942))
        cboModell_Tvang.Items.Add(LoadResString(5943))
        cboModell_Tvang.Items.Add(LoadResString(5944))

        ' This list is ascending, from -15 to +20, with no ItemData, so index 15 is "0"; this
        ' order and these indexes do not match cboKlinisk_Plass.
        For i = -15 To 20
            If i <= 0 Then
                cboModell_Plass(0).Items.Add(CStr(i))
                cboModell_Plass(1).Items.Add(CStr(i))
                cboModell_Plass(2).Items.Add(CStr(i))
                cboModell_Plass(3).Items.Add(CStr(i))
                cboModell_Plass(4).Items.Add(CStr(i))
                cboModell_Plass(5).Items.Add(CStr(i))
            Else
                cboModell_Plass(0).Items.Add("+" & CStr(i))
                cboModell_Plass(1).Items.Add("+" & CStr(i))
                cboModell_Plass(2).Items.Add("+" & CStr(i))
                cboModell_Plass(3).Items.Add("+" & CStr(i))
                cboModell_Plass(4).Items.Add("+" & CStr(i))
                cboModell_Plass(5).Items.Add("+" & CStr(i))
            End If
        Next i
        cboModell_Plass(0).SelectedIndex = 15
        cboModell_Plass(1).SelectedIndex = 15
        cboModell_Plass(2).SelectedIndex = 15
        cboModell_Plass(3).SelectedIndex = 15
        cboModell_Plass(4).SelectedIndex = 15
        cboModell_Plass(5).SelectedIndex = 15

        ' The ItemData of each entry equals its list position, 0 to 3.
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5913), 0)) 'Fjerntregradig
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5945), 1)) 'Range 1-2
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5946), 2)) 'Range 0-5-1.5
        cboRontgen_Res.Items.Add(New VB6.ListBoxItem(LoadResString(5947), 3)) '<0.5
        cboRontgen_Res.SelectedIndex = 0


        bLoading = False
        BlankFelter()
        HentData()

        ' A saved record id opens the tab that matches kode and loads that record into it; a kode
        ' not listed here keeps the current tab. Without an id, oID is used directly as the tab
        ' index.
        If sID > 0 Then
            Select Case kode
                Case 29210, 29390 'GeneltKasus
                    ssTab.SelectedIndex = 0
                    Hent_Kasus(sID)
                Case 29221
                    ssTab.SelectedIndex = 1
                    Hent_Klinisk1(sID)
                Case 12200, 29220 'Diagfunks
                    ssTab.SelectedIndex = 2
                    Hent_Klinisk(sID)
                Case 29230
                    ssTab.SelectedIndex = 3
                    Hent_Modell(sID)
                Case 29240 'Røntgen
                    ssTab.SelectedIndex = 4
                    Hent_Rontgen(sID)
                Case 29250 'Profil
                    ssTab.SelectedIndex = 5
                    Hent_Profil(sID)
                Case 29260 'Funksjon
                    ssTab.SelectedIndex = 6
                    Hent_Funksjon(sID)
                Case 29270 'Diverse
                    ssTab.SelectedIndex = 7
                    Hent_Diverse(sID)
            End Select
        Else
            ssTab.SelectedIndex = oID
        End If

        ' kode 12200 also hits the case above, so tab 2 is selected and loaded before the other
        ' tabs are hidden here.
        If kode = 12200 Then 'Oral Implantologi
            Me.Text = LoadResString(5953)
            ssTab.TabPages.Item(2).Text = ""
            ' With only tab 2 left and its caption blank, the tab strip is made 1 twip high so the
            ' page gets the space.
            ssTab.ItemSize = New System.Drawing.Size(42, CInt(VB6.TwipsToPixelsY(1)))
            For i = 0 To ssTab.TabPages.Count - 1
                If i <> 2 Then
                    ssTab.TabPages.Item(i).Visible = False
                End If
            Next i

            ' The free text box is moved up and stretched to fill the room left by the controls
            ' hidden below.
            txtKlinisk(14).Top = CInt(VB6.TwipsToPixelsY(240))
            txtKlinisk(14).Height = CInt(VB6.TwipsToPixelsY(4005))

            Frame5.Visible = False
            ' The check box array is indexed 0 to 18; a new box needs this bound raised to be
            ' hidden too.
            For i = 0 To 18
                chkKlinisk_Ovf(i).Visible = False
            Next i

            Label46.Visible = False
            Label47.Visible = False
            Label48.Visible = False
            Label49.Visible = False
            Label50.Visible = False
            For i = 0 To 3
                cboKlinisk_TannRel(i).Visible = False
            Next i

            Label66.Visible = False
            Label11.Visible = False
            cboKlinisk_LeppeSmile.Visible = False
            txtKlinisk(4).Visible = False

            cboKlinisk_Leppe.Visible = False
            Label13.Visible = False
            Label4.Visible = False
            cboKlinisk_Profil.Visible = False
            cboKlinisk_Periodontal.Visible = False
            txtKlinisk(5).Visible = False
            txtKlinisk(6).Visible = False

            OILabel.Visible = True
            OICbo.Visible = True

            OICbo.Items.Add("0")
            OICbo.Items.Add("1")
            OICbo.Items.Add("2")
            OICbo.Items.Add("3")
            ' OrgOI is today's index for this patient; only values below the item count (0 to 3)
            ' are selected, a larger value leaves the picker unselected.
            OrgOI = THStatBas.SettOI(GLBPID, Today, "")
            If OrgOI < OICbo.Items.Count Then
                OICbo.SelectedIndex = OrgOI
            End If


            ' Saving in place is only offered when the newest date is today or there is no date
            ' yet; any other date hides cmdSave and leaves cmdNew as it was.
            If cboDato(2).Text = VB6.Format(Now, "Short Date") Then
                cmdNew.Visible = False
                cmdSave.Visible = True
            ElseIf cboDato(2).Text = "" Then
                cmdNew.Visible = False
                cmdSave.Visible = True
            Else
                cmdSave.Visible = False
            End If
            ' cmdSave2 is hidden in every implant case, whatever the date.
            cmdSave2.Visible = False
        End If


        ' The 20 profile labels are read-only and skipped by Tab; &H8000000F is an OLE system
        ' colour code, so the grey follows the Windows colour scheme.
        For i = 0 To 19
            pLabel(i).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            pLabel(i).ReadOnly = True
            pLabel(i).TabStop = False
            pLabel(i).MaxLength = 25
        Next i
        ' The standard profile texts are set before they are checked, and DoNothing is cleared
        ' only after both calls.
        SettStandardProfilTekster()
        SjekkProfilTekster()
        DoNothing = False
        ' This runs only when the form was opened on tab index 5, the profile tab, whether or not
        ' a record id was given.
        If oID = 5 Then ActivateFacadIfInstalled()
    End Sub
    ' From frm_KjeveOrt.frm.2.vb; waits for: 'PrintTilbakeMeld' is not declared (modKjOrt.Forms.vb: PasVelgRS is a Sub where it takes its value)
    Private Sub cmdKasus_Tilbakemeld_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_Tilbakemeld.Click
        On Error Resume Next

        ' The letter needs a positive lSID on the Journal form. Without one, only a warning is
        ' shown and nothing is printed or logged.
        If Journal.DefInstance.lSID > 0 Then

            PrintTilbakeMeld(Journal.DefInstance.lSID, txtKasus(1).Text)


            ' Logging data for this letter
            objJr.rs.AddNew()
            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("Fakturert").Value = True
            objJr.rs.Fields("Status").Value = "U"
            ' If the shown case date is today, the current rsKasus row is overwritten instead of a
            ' new one being added. This gives one case row per day.
            If cboDato(0).Text <> VB6.Format(Now, "Short Date") Then rsKasus.AddNew()
            rsKasus.Fields("RID").Value = pubCID
            rsKasus.Fields("PID").Value = GLBPID
            rsKasus.Fields("BID").Value = pubWID
            rsKasus.Fields("Dato").Value = VB6.Format(Now, "Short Date")
            If Not IsDBNull(txtKasus(0).Text) Then rsKasus.Fields("Tilb1").Value = txtKasus(0).Text
            If Not IsDBNull(txtKasus(1).Text) Then rsKasus.Fields("tilb2").Value = txtKasus(1).Text
            rsKasus.Fields("sID").Value = Journal.DefInstance.lSID
            ' The journal row stays open while the case row is saved, because it needs the case
            ' row's ID.
            rsKasus.Update()
            ' This must stay after rsKasus.Update so RefTBID links the letter to the stored case
            ' row.
            objJr.rs.Fields("RefTBID").Value = IkkeNullTall(rsKasus.Fields("ID").Value)
            objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & Journal.DefInstance.kjHenvist.Text
            objJr.rs.Fields("kode").Value = 29390
            objJr.rs.Update()
        Else
            UserMessage.ShowWarning(Me, LoadResString(5900))
        End If

    End Sub
End Class
