' Fills a referral form from the current patient object and, when a referral ID is set, from a
' Henvisning row joined to its Journal entry. It also rearranges the layout for the special codes
' 29399 and 29392, keeps municipality and group lists, builds a text list of specialists and locks
' the controls of a referral that may no longer be changed. _oKode selects the mode and the
' journal code used in queries. _ID tells a new referral (0) from a stored one. LoadInfo sets
' _bAllowToChange only for an editable stored referral, and MinusKat and MinusKomm check it before
' removing items.
Imports OPUS.UI.General

Partial Friend Class HenvNy
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Copies patient data into the labels first, then loads the referral's texts when _ID is
    ''' nonzero and decides whether it stays editable. Any runtime error jumps to the handler at the
    ''' end, so later steps are skipped.
    ''' </summary>
    Public Sub LoadInfo()

        Dim rs As ADODB.Recordset

        On Error GoTo ERR_Renamed

        ' A zero code becomes 22100 before the journal query and the 29392 checks below use it.
        If _oKode = 0 Then _oKode = 22100


        lPasnr.Text = CStr(objPas.Code1)
        ' The patient number is kept in _lngPatNo as well as shown in the label.
        _lngPatNo = objPas.Code1
        lPNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn

        'Egendefinerte feltnavn
        lPAdr1.Text = objPas.PasAdr1
        lPAdr2.Text = objPas.PasAdr2
        lPPostnr.Text = objPas.PasPostNr
        lPPoststed.Text = objPas.PasPostSted

        ' Without a stored municipality number, the name comes from the postal number and the code
        ' is then looked up from that name.
        If objPas.Kommune <> "" Then
            'Hvis kommunenummer er satt
            lKommNr.Text = objPas.Kommune
            'Nytt oppslag ved kommunenummer
            lKommNavn.Text = KommNavnAvKommnr(lKommNr.Text)
        Else
            'Hvis kommunenum. ikke er satt
            'Nytt oppslag ved kommunenummer
            lKommNavn.Text = KommNavnAvPostnr(objPas.PasPostNr)
            'Søk kun på tekstdelen
            lKommNr.Text = FinnKommKode(lKommNavn.Text)
        End If

        lPTel1.Text = objPas.PasTlfArbeid
        lPTel2.Text = objPas.PasTlfPrivat
        lPMob.Text = objPas.PhoneMobile

        'Aldersteksten
        If objPas.PasFDato.ToOADate > 0 Then
            ' Reached only when the birth date converts to a positive OLE date; a default Date
            ' converts to 0, so a patient without a birth date skips the age and guardian block.
            lFDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
            ' Languages 0 and 3 show a guardian only when Utg1 is 2, and they then also replace
            ' the phone labels with the guardian's phones. Language 4 shows Foresatt1 without
            ' phones, and every other language shows nothing. The age test subtracts calendar
            ' years only, so a patient born in 2006 passes throughout 2024, whatever the birthday.
            Select Case OpusLang
                Case 0, 3
                    If objNet.Utg1 = 2 Then 'Product version set to "Family"
                        'Lagt til sjekk på ungdom i korrekt språk
                        If Year(Now) - Year(objPas.PasFDato) <= 18 Then
                            lPForesatt.Visible = True
                            Label4(5).Visible = True
                            ' Guardian 1's name and phones are used when Foresatt1 is not blank.
                            ' Otherwise guardian 2's fields are used, even if they are empty.
                            If Not String.IsNullOrWhiteSpace(objPas.Foresatt1) Then
                                lPForesatt.Text = objPas.Foresatt1
                                lPTel1.Text = objPas.Guardian1PhoneHome
                                lPTel2.Text = objPas.Guardian1PhoneWork
                                lPMob.Text = objPas.Guardian1Mobile
                            Else
                                lPForesatt.Text = objPas.Guardian2DisplayedName
                                lPTel1.Text = objPas.Guardian2PhoneHome
                                lPTel2.Text = objPas.Guardian2PhoneWork
                                lPMob.Text = objPas.Guardian2Mobile
                            End If
                        End If
                    End If
                Case 4

                    If Year(Now) - Year(objPas.PasFDato) <= 18 Then
                        lPForesatt.Text = objPas.Foresatt1
                        lPForesatt.Visible = True
                        Label4(5).Visible = True
                    End If
                Case Else
            End Select
        End If

        ' A new referral gets resource text 3102 in the third box, except for 29392, where SettGUI
        ' blanks that box instead.
        If _ID = 0 Then
            If _oKode <> 29392 Then
                InnhT(2).Text = LoadResString(3102)
            End If
        Else

            rs = New ADODB.Recordset
            ' Selects the referral only when a Journal row points to it through RefTBID with the
            ' current code, so a referral stored under another code is not found here.
            rs.Open("SELECT H.*, J.Dato as JrDate, J.SBID " & _
                    "FROM Henvisning AS H INNER JOIN Journal AS J ON J.RefTBID = H.ID " & _
                    "WHERE J.Kode = " & _oKode & " AND H.ID = " & _ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                ' Editing is allowed only when the referral's Dato has today's short date and the
                ' journal SBID is null (ADO matches field names regardless of case). Otherwise
                ' DisableControls locks the form. The editable path sets _bAllowToChange and marks
                ' the form modified.
                If Microsoft.VisualBasic.Compatibility.VB6.Format(rs.Fields("Dato").Value, "Short Date") <> Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date") Then
                    DisableControls()
                ElseIf Not IsDBNull(rs.Fields("sBID").Value) Then
                    DisableControls()
                Else
                    _bAllowToChange = True
                    SetModified(True)
                End If
                InnhT(0).Text = DataKonv.IkkeNull(rs.Fields("Innh1").Value)
                InnhT(1).Text = DataKonv.IkkeNull(rs.Fields("Innh2").Value)
                InnhT(2).Text = DataKonv.IkkeNull(rs.Fields("Innh3").Value)
                ' For 29392 the fourth content field holds the specialist text, and that box is
                ' made read-only by the date test alone, whatever SBID holds.
                If _oKode = 29392 Then
                    txtSpesialister.Text = DataKonv.IkkeNull(rs.Fields("Innh4").Value)
                    If Microsoft.VisualBasic.Compatibility.VB6.Format(rs.Fields("Dato").Value, "Short Date") <> Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date") Then
                        txtSpesialister.ReadOnly = True
                    End If
                End If

                ' A null sID leaves _TilID unchanged, and HentHenvTil is called after this
                ' assignment.
                If Not IsDBNull(rs.Fields("sID").Value) Then
                    _TilID = CInt(rs.Fields("sID").Value)
                End If

                HentHenvTil()

            Else
                ' With no matching row only a warning is shown, and the boxes keep what they held
                ' before.
                UserMessage.ShowWarning(Me, LoadResString(3101))
            End If
            rs.Close()
            rs = Nothing
        End If

        Exit Sub
' Shows the error through VisErr, closes the recordset only if it is open (State nonzero), then
' clears the error so the caller sees none.
ERR_Renamed:
        VisErr("HenvNy, LoadInfo")
        If Not rs Is Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Adjusts layout from the language, the application minor type and _oKode. Positions are given
    ''' in twips and converted to pixels.
    ''' </summary>
    Private Sub SettGUI()
        On Error GoTo ERR_Renamed

        ' For language 1 the third recipient button is hidden and the second takes its place.
        If OpusLang = 1 Then
            pbTil(2).Visible = False
            pbTil(1).Left = pbTil(2).Left
        End If

        If OPUS.Global.OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.Helse_Øst Then
            _pbTil_1.Location = New System.Drawing.Point(200, 14)
        End If

        ' Code 29399 uses one tall content box, shows the text and letter buttons and hides the
        ' medicine button.
        If _oKode = 29399 Then
            cmdTekster.Visible = True
            btnGetMedicine.Visible = False
            InnhT(0).Height = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2355))
            lbl(0).Visible = False
            InnhT(1).Visible = False
            lbl(1).Text = LoadResString(3100)
            cmdExBrev.Visible = True

        ElseIf _oKode = 29392 Then


            ' Code 29392 retitles the form, fills the reason list with nine resource strings,
            ' hides the name and address labels and shows the municipality list and specialist
            ' box.
            Me.Text = LoadResString(8231)

            lstAarsak.ColumnWidth = 300

            lstAarsak.Items.Clear()
            lstAarsak.Items.Add(LoadResString(8232))
            lstAarsak.Items.Add(LoadResString(8233))
            lstAarsak.Items.Add(LoadResString(8234))
            lstAarsak.Items.Add(LoadResString(8235))
            lstAarsak.Items.Add(LoadResString(8236))
            lstAarsak.Items.Add(LoadResString(8237))
            lstAarsak.Items.Add(LoadResString(8238))
            lstAarsak.Items.Add(LoadResString(8239))
            lstAarsak.Items.Add(LoadResString(8240))

            Frame2.Height = Frame1.Height

            Label1(0).Visible = False
            Label2(0).Visible = False
            Label3(0).Visible = False
            Label4(0).Visible = False

            lNavn.Visible = False

            lAdr1.Visible = False
            lAdr2.Visible = False
            lPostnr.Visible = False
            lPoststed.Visible = False
            txtSpesialister.Visible = True
            txtSpesialister.Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(195))
            lblKommune.Visible = True
            lstKommune.Visible = True
            cmdMinusKomm.Visible = True
            cmdPlussKomm.Visible = True
            pbTil(0).Visible = False
            pbTil(2).Visible = False
            pbTil(1).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2010))
            pbTil(1).Text = LoadResString(8241)
            lbl(1).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2880))
            lbl(1).Text = LoadResString(8242)
            lbl(0).Text = LoadResString(8243)
            lbl(2).Text = LoadResString(8244)
            lstAarsak.Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(3090))
            lstFunn.Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(3090))
            InnhT(0).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(3090))
            lbl(0).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(4230))
            InnhT(1).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(4440))
            'Blank linjen med kode for type level av henvisning
            InnhT(2).Text = ""

            ' For a new 29392 referral both content boxes are hidden and the reason and finding
            ' lists are made taller in their place.
            If _ID = 0 Then 'Å lage ny blir for vanskelig å se på
                InnhT(0).Visible = False
                InnhT(1).Visible = False
                lstAarsak.Height = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2475))
                lstFunn.Height = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2475))
                lbl(0).Top = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(2880))
                lbl(0).Left = CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(5430))
            End If
        End If
        ' Lets pending layout and paint messages run before returning.
        System.Windows.Forms.Application.DoEvents()

        Exit Sub
ERR_Renamed:
        VisErr("HenvNy, SettGUI")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Removes the selected group only for a new or editable referral. With nothing selected
    ''' nothing is removed, but the minus button is still disabled once the list is empty.
    ''' </summary>
    Private Sub MinusKat()
        If _ID = 0 Or _bAllowToChange Then
            If lstGruppe.SelectedIndex > -1 Then lstGruppe.Items.RemoveAt(lstGruppe.SelectedIndex)
            If lstGruppe.Items.Count = 0 Then cmdMinusKat.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as MinusKat, applied to the municipality list.
    ''' </summary>
    Private Sub MinusKomm()
        If _ID = 0 Or _bAllowToChange Then
            If lstKommune.SelectedIndex > -1 Then lstKommune.Items.RemoveAt(lstKommune.SelectedIndex)
            If lstKommune.Items.Count = 0 Then cmdMinusKomm.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds a municipality once and returns its shown name. If the ID is already listed, the stored
    ''' name is returned and nothing is added. Because Name_Renamed is ByRef, a looked-up name also
    ''' reaches the caller.
    ''' </summary>
    Private Function SettKommuneLst(ByRef ID As Integer, ByRef Name_Renamed As String) As String

        Dim bFound As Boolean

        Dim iCount As Integer
        Dim sql, tmpKey As String

        SettKommuneLst = ""

        '- Legger til ny kommune i listen

        Do While Not bFound And iCount < lstKommune.Items.Count

            ' Linear search over the item data. The loop stops at the first match, so an ID is
            ' found at most once.
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstKommune, iCount) = ID Then
                bFound = True
                SettKommuneLst = Microsoft.VisualBasic.Compatibility.VB6.GetItemString(lstKommune, iCount)
            End If
            iCount = iCount + 1

        Loop

        If Not bFound Then
            'Check if name is given
            If Name_Renamed = "" Then
                'Adding leading zeros to have 4 length numbers.
                tmpKey = Microsoft.VisualBasic.Compatibility.VB6.Format(CStr(ID), "0000")
                ' Format pads the ID to four digits, so 301 becomes "0301". The pattern has no
                ' wildcards, so LIKE matches that code exactly.
                sql = "SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE " & "Kommunekode LIKE '" & tmpKey & "'"
                Name_Renamed = CStr(sqlGet(sql, True, Nothing))
            End If
            'Add name
            lstKommune.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Name_Renamed, ID))
            'Enable Kommune Minus button
            cmdMinusKomm.Enabled = True
            'Return name
            SettKommuneLst = Name_Renamed
        End If
    End Function
    ''' <summary>
    ''' Lists specialists, filtered by the municipalities in lstKommune, into txtSpesialister,
    ''' replacing its earlier text.
    ''' </summary>
    Private Sub HentSpesialister()
        Dim bFound As Boolean
        Dim rs As ADODB.Recordset

        Dim i As Integer
        Dim sTilfSQL As String
        Dim tmpKey As String

        sTilfSQL = ""

        tmpKey = ""
        txtSpesialister.Text = ""

        For i = 0 To lstKommune.Items.Count - 1

            ' Builds one OR term per listed municipality. With items 301 and 1103 the filter
            ' becomes " AND (((Postadresseregister.Kommunekode)='0301') OR
            ' ((Postadresseregister.Kommunekode)='1103'))". With an empty list no filter is added,
            ' so every active specialist is selected.
            tmpKey = Microsoft.VisualBasic.Compatibility.VB6.Format(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstKommune, i), "0000")
            'Format for å sikre 4 tall
            If Len(tmpKey) > 0 Then
                If Not bFound Then
                    sTilfSQL = " AND (((Postadresseregister.Kommunekode)='" & tmpKey & "')"
                Else
                    sTilfSQL = sTilfSQL & _
                                    " OR ((Postadresseregister.Kommunekode)='" & tmpKey & "')"
                End If
                bFound = True
            End If
        Next i

        'Vi har fleire kommuner
        If bFound Then
            sTilfSQL = sTilfSQL & ")"
        End If

        sTilfSQL = sTilfSQL & " ORDER BY City, LastName, FirstName "

        rs = New ADODB.Recordset
        'Included Speciality in the select-statement, and changed the Output of the rest of the information
        rs.Open("SELECT DISTINCT Speciality, Title, FirstName, LastName, Address1, Home, Work, Municipalitycode, PostalCode, City" & _
                        " FROM Customer LEFT JOIN Postadresseregister ON KommuneKode = Municipalitycode" & _
                        " WHERE ActorType = -1 AND NOT Speciality IS NULL AND Active = 1" & sTilfSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
        ' With no rows the user is informed and the loop below does nothing.
        If rs.EOF Then
            UserMessage.ShowInformation(Me, LoadResString(3106) & vbNewLine & vbNewLine & LoadResString(3107))
        End If
        Do While Not rs.EOF
            ' Rows whose Speciality value fails IsNumInBinVal with 2 are skipped entirely.
            If DataKonv.IsNumInBinVal(CShort(DataKonv.IkkeNullTall(rs.Fields("Speciality").Value)), 2) Then
                txtSpesialister.Text = txtSpesialister.Text & vbNewLine
                ' After the query, sTilfSQL holds the last municipality code seen, and a City
                ' heading is written whenever the code changes. On the first row it still holds
                ' the filter and ORDER BY text, so the first row always gets a heading.
                If sTilfSQL <> DataKonv.IkkeNull(rs.Fields("Municipalitycode").Value) Then
                    If sTilfSQL = "" Then
                        txtSpesialister.Text = txtSpesialister.Text & vbNewLine & DataKonv.IkkeNull(rs.Fields("City").Value) & ":"
                    Else
                        txtSpesialister.Text = txtSpesialister.Text & vbNewLine & DataKonv.IkkeNull(rs.Fields("City").Value) & ":"
                    End If
                    sTilfSQL = DataKonv.IkkeNull(rs.Fields("Municipalitycode").Value)
                End If

                txtSpesialister.Text = txtSpesialister.Text & vbNewLine & DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value)

                tmpKey = DataKonv.IkkeNull(rs.Fields("Address1").Value)
                If tmpKey <> "" Then txtSpesialister.Text = txtSpesialister.Text & ", " & tmpKey

                ' The joined postal code and city is a single space when both are empty, so the
                ' test compares against " ".
                tmpKey = DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & DataKonv.IkkeNull(rs.Fields("City").Value)
                If tmpKey <> " " Then txtSpesialister.Text = txtSpesialister.Text & ", " & tmpKey

                ' Phones print as "home / work" when a home number exists, for example "22 / 33".
                ' Otherwise the work number is printed alone, and nothing is printed if both are
                ' empty.
                tmpKey = DataKonv.IkkeNull(rs.Fields("Home").Value)
                If tmpKey <> "" Then
                    tmpKey = tmpKey & " / " & DataKonv.IkkeNull(rs.Fields("Work").Value)
                Else
                    tmpKey = DataKonv.IkkeNull(rs.Fields("Work").Value)
                End If
                If tmpKey <> "" Then txtSpesialister.Text = txtSpesialister.Text & ", " & LoadResString(8245) & " " & tmpKey
            End If

            rs.MoveNext()
        Loop
        Finally

        ' Runs even when reading fails, because Finally closes a recordset that is still open.
        If rs.State Then rs.Close()
        rs = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Button states are routed through the permission provider and take effect in
    ''' ApplyPermissions. The text boxes, the second recipient button and the medicine button are
    ''' locked directly.
    ''' </summary>
    Private Sub DisableControls()
        MyBase.PermissionProvider.SetState(pbTil(0), False)
        MyBase.PermissionProvider.SetState(pbTil(1), False)
        MyBase.PermissionProvider.SetState(pbTil(2), False)
        MyBase.PermissionProvider.SetState(_pbTil_3, False)
        MyBase.PermissionProvider.SetState(cmdExBrev, False)
        MyBase.PermissionProvider.SetState(cmdTekster, False)

        MyBase.PermissionProvider.SetState(cmdMinusKat, False)
        MyBase.PermissionProvider.SetState(cmdPlussKat, False)
        MyBase.PermissionProvider.SetState(cmdMinusKomm, False)
        MyBase.PermissionProvider.SetState(cmdPlussKomm, False)

        InnhT(0).ReadOnly = True
        InnhT(1).ReadOnly = True
        InnhT(2).ReadOnly = True
        _pbTil_2.Enabled = False
        btnGetMedicine.Enabled = False
        MyBase.PermissionProvider.ApplyPermissions()
    End Sub

    Private Sub CheckIfChanged_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _InnhT_2.TextChanged, _InnhT_1.TextChanged, _InnhT_0.TextChanged
        ' Also fires when LoadInfo assigns the texts in code, so loading alone sets isDirty.
        isDirty = True
    End Sub

    Private Sub CheckIfClicked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _InnhT_2.Click, _InnhT_1.Click, _InnhT_0.Click, txtSpesialister.Click
        ' And binds tighter than Or, so the message appears when all three boxes are read-only or
        ' when the specialist box alone is read-only.
        If InnhT(0).ReadOnly And InnhT(1).ReadOnly And InnhT(2).ReadOnly Or txtSpesialister.ReadOnly Then
            UserMessage.ShowInformation(Me, ProjectResources.frmJournal_ChangeReferral)
        End If
    End Sub

    ''' <summary>
    ''' Reads the health-card medicines for GLBPID and appends one name per line to the second
    ''' content box.
    ''' </summary>
    Private Sub btnGetMedicine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetMedicine.Click
        Dim controller As OPUS.BusinessLogic.Controllers.PatientController = New OPUS.BusinessLogic.Controllers.PatientController()
        Dim ds As System.Data.DataSet = New System.Data.DataSet()
        Dim sOldText As String = _InnhT_1.Text
        Try
            ' The heading is appended before the health card is read. On any exception the
            ' previous text is restored and a warning is shown.
            _InnhT_1.Text = _InnhT_1.Text + System.Environment.NewLine + LoadResString(1112) + ":" + System.Environment.NewLine
            ds = controller.GetPatientMedicineFromHealthCard(GLBPID)
            For Each drv As System.Data.DataRow In ds.Tables(0).Rows
                _InnhT_1.Text = _InnhT_1.Text + drv("MedicamentName").ToString + System.Environment.NewLine
            Next drv
        Catch e As System.Exception
            _InnhT_1.Text = sOldText
            UserMessage.ShowWarning(Me, e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces, rather than appends to, the second box with prescription and cave text. The text
    ''' comes from FM when UseFM is set, and otherwise from _sfmHelper if it reports itself
    ''' available. Empty data leaves the box as it was.
    ''' </summary>
    Private Sub AddFMInformationGeneralReferral()

        If OPUS.BusinessLogic.Const.General.UseFM = True Then
            Dim data As String = CStr(GetFmPrescriptionAndCaveText())
            If (Not String.IsNullOrEmpty(data)) Then
                _InnhT_1.Text = data
            End If

        Else
            If (_sfmHelper.IsSfmAvailable() = True) Then

                Dim data As String = _sfmHelper.GetPrescriptionAndCaveText()

                'Next, add the text to the innhold of the referral.
                If (Not String.IsNullOrEmpty(data)) Then
                    _InnhT_1.Text = data
                End If

            End If
        End If
    End Sub
End Class
