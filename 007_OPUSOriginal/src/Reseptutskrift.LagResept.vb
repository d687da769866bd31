' Builds and prints a prescription report for the current patient (objPas) and prescriber
' (objWkr), choosing the layout by database country: Swedish, Danish, Finnish and Icelandic forms,
' and a Norwegian-style form for every other country. Except in the Icelandic branch,
' WkrPrint.IniWorker is called before any WkrPrint company, address, logo or print-line value is
' read, so those reads depend on that order. The Norwegian and mini layouts reset the shared
' NOResept array and then mark as active the entries whose IDs match the items in
' lstReceiptSelected, before printing. Errors from any step go to VisErr with the method name and
' are not rethrown.
Imports OPUS.Original
Imports RALLAVIK.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class Reseptutskrift
    ' The base class and the fields below stand in the other pieces under their OPUS names (Reseptutskrift.designer.vb
    ' and its parts, frmBase of OPUS.UI.General, the country in _opusDbCountry): this copy of them stays out of the build.
#If False Then
    Inherits frmBase
    Dim _rallavikDbCountry As Main.RallavikCountry
#Region "Danish"
    ''' <summary>
    ''' Only indices 0 to 4 are read, in LagResept's Danish branch, where index 4 is printed above
    ''' index 0 in the first text field.
    ''' </summary>
    Private WithEvents txtArrayDenmark As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region
    ''' <summary>
    ''' The Finnish branch reads it to set bSwedish and passes it to GetSpecialistArea, then
    ''' unchecks it after printing, so each Finnish print starts in the default language unless it
    ''' is checked again.
    ''' </summary>
    Private WithEvents chkSwedish As UI.General.RallavikCheckBox
#Region "Norwegian"
    ''' <summary>
    ''' LagResept prints rptResept when this or TlfReseptOpt is checked and rptResept2 when neither
    ''' is.
    ''' </summary>
    Private WithEvents FaxReseptOpt As UI.General.RallavikRadioButton
    Private WithEvents TlfReseptOpt As UI.General.RallavikRadioButton
#End Region
    ''' <summary>
    ''' When unchecked, the Swedish form gets the place and prescriber address; when checked, those
    ''' report fields are not set.
    ''' </summary>
    Private WithEvents chkCompanyInfo As UI.General.RallavikCheckBox
    ''' <summary>
    ''' Each item is read as a VB6.ListBoxItem whose ItemData is compared with NOResept IDs to
    ''' decide which prescriptions are flagged active.
    ''' </summary>
    Friend WithEvents lstReceiptSelected As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtNameOfMedicine1 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtInstructions1 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtStrength1 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtQuantity1 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtFormOfMedicine1 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtInstructions2 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtQuantity2 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtStrength2 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtFormOfMedicine2 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtNameOfMedicine As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents chkServeoption4 As RALLAVIK.UI.General.RallavikCheckBox
    Friend WithEvents chkServeoption1 As RALLAVIK.UI.General.RallavikCheckBox
    Friend WithEvents txtServeroption2 As RALLAVIK.UI.General.RallavikTextBox
    Friend WithEvents txtServeoption3 As RALLAVIK.UI.General.RallavikTextBox
    ''' <summary>
    ''' Only the Icelandic form reads this, printing its short date as the validity date.
    ''' </summary>
    Friend WithEvents dtmValidDate As RALLAVIK.UI.General.RallavikDateTimePicker

#End If
#Region "Norway/International"
    ''' <summary>
    ''' Tittel kan være gyldig for denne resepten, men vises kun også..
    ''' </summary>
    ''' <param name="Tittel">Hjelpe funksjonen for å gi navn til riktig object</param>
    Private Function LagResept(ByRef Tittel As String) As Integer
        ' Any exception in the branches below is shown through VisErr and not passed on to the
        ' caller.
        Try

            Dim Teller As Integer
            ' All five report objects are created before the country is checked; only the one
            ' matching the branch is filled and printed.
            Dim objRpt As New rptSeRecept2021
            Dim objDKRpt As New rptDResept
            Dim objFiRpt As New rptFiPrescriptionSV1_0117
            Dim objNORRpt As New rptResept
            Dim objNORRpt2 As New rptResept2
            Select Case _opusDbCountry
                Case OPUS.Main.OpusCountry.Sweden
                    'Svensk Resept
                    With objRpt
                        ' SetupPrescription gets 0 here and in the Finnish branch; here it runs
                        ' before IniWorker, in the Finnish branch after it.
                        SetupPrescription(objRpt, 0)
                        WkrPrint.IniWorker(pubWID, pubCID)
                        .txtFDato.Text = Svensk.SkapaPnr(objPas.PasFDato, objPas.PasPersNr, True, True)
                        .txtPasNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
                        'Bar Code
                        If objWkr.ReseptID <> "" And objWkr.ReseptID <> "." Then
                            ' An even length uses Code 128 C, which packs digits in pairs; an odd
                            ' length of 15 or more uses automatic switching, a shorter odd one
                            ' Code 128 A. For example, 14 characters give C, 15 give auto and 9
                            ' give A.
                            If Len(objWkr.ReseptID) Mod 2 = 0 Then
                                'Even
                                .Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_C
                            Else
                                If Len(objWkr.ReseptID) >= 15 Then
                                    .Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
                                Else
                                    .Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
                                End If
                            End If
                            .Barcode1.Text = objWkr.ReseptID
                            ' DataField is given the ID text too, as well as Text.
                            .Barcode1.DataField = objWkr.ReseptID
                            .Barcode1.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.Below
                        End If
                        .txtDato.Text = VB6.Format(Today, "Short Date")
                        If chkCompanyInfo.Checked = False Then
                            .txtOrt.Text = objWkr.PostAdr
                            ' When Utg1 is 6 the address starts with the company name, otherwise
                            ' with the prescriber's full name; Adr1 always follows.
                            If objNet.Utg1 = 6 Then
                                .txtAddress.Text = WkrPrint.CompName & vbNewLine & WkrPrint.Adr1 & vbNewLine
                            Else
                                .txtAddress.Text = objWkr.WkrFullName & vbNewLine & WkrPrint.Adr1 & vbNewLine
                            End If

                            ' Empty Adr2, Tel1 and Tel2 are skipped so no blank lines appear;
                            ' every added line, the last included, ends in a newline.
                            If WkrPrint.Adr2 <> "" Then .txtAddress.Text = .txtAddress.Text & WkrPrint.Adr2 & vbNewLine
                            .txtAddress.Text = .txtAddress.Text & WkrPrint.PostNo & " " & WkrPrint.PostAdr & vbNewLine
                            If WkrPrint.Tel1 <> "" Then .txtAddress.Text = .txtAddress.Text & "Tel: " & WkrPrint.Tel1 & vbNewLine
                            If WkrPrint.Tel2 <> "" Then .txtAddress.Text = .txtAddress.Text & "Tel: " & WkrPrint.Tel2 & vbNewLine
                        End If

                        ' Since "." is itself non-empty, the prescriber name is printed whenever
                        ' ReseptID is not empty.
                        If objWkr.ReseptID = "." Or objWkr.ReseptID <> "" Then
                            .txtUtfardare.Text = objWkr.WkrFullName
                        End If
                        ' Every branch except Iceland passes 7005 here; Iceland passes 7004.
                        PrintUI.PrintReport(objRpt, 7005)
                    End With
                    objRpt = Nothing
                Case OPUS.Main.OpusCountry.Denmark
                    'Dansk Resept
                    With objDKRpt
                        WkrPrint.IniWorker(pubWID, pubCID)
                        .txtCPR.Text = objWkr.ReseptID
                        .txtUtfardare.Text = objWkr.PrescriptionDKID & " " & objWkr.Name

                        ' Unlike the Swedish form, the company name always heads the address, Adr1
                        ' is optional, and each phone line is preceded by its newline, so the text
                        ' has no trailing newline.
                        .txtAddress.Text = WkrPrint.CompName & vbNewLine
                        If WkrPrint.Adr1 <> "" Then .txtAddress.Text = .txtAddress.Text & WkrPrint.Adr1 & vbNewLine
                        If WkrPrint.Adr2 <> "" Then .txtAddress.Text = .txtAddress.Text & WkrPrint.Adr2 & vbNewLine
                        .txtAddress.Text = .txtAddress.Text & WkrPrint.PostNo & " " & WkrPrint.PostAdr
                        If WkrPrint.Tel1 <> "" Then .txtAddress.Text = .txtAddress.Text & vbNewLine & "Tel: " & WkrPrint.Tel1
                        If WkrPrint.Tel2 <> "" Then .txtAddress.Text = .txtAddress.Text & vbNewLine & "Tel: " & WkrPrint.Tel2
                        .txtFDato.Text = DKCreateCPR(objPas.PasFDato, objPas.PasPersNr)
                        .txtPasNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn & vbNewLine & objPas.PasAdr1
                        ' With Adr2 the block is name, Adr1, Adr2, postcode and town; without it
                        ' the Adr2 line is dropped and postcode and town follow Adr1.
                        If objPas.PasAdr2 <> "" Then
                            .txtPasNavn.Text = .txtPasNavn.Text & vbNewLine & objPas.PasAdr2 & vbNewLine & objPas.PasPostNr & " " & objPas.PasPostSted
                        Else
                            .txtPasNavn.Text = .txtPasNavn.Text & vbNewLine & objPas.PasPostNr & " " & objPas.PasPostSted
                        End If
                        .txtCross.Text = "#"
                        .txtRpStart.Text = "Rp."
                        ' Index 4 goes above index 0 in the first text; indices 1, 2 and 3 fill
                        ' txtText2, txtText3 and txtText4 one each.
                        .txtText1.Text = txtArrayDenmark(4).Text & vbNewLine & txtArrayDenmark(0).Text
                        .txtText2.Text = txtArrayDenmark(1).Text
                        .txtText3.Text = txtArrayDenmark(2).Text
                        .txtText4.Text = txtArrayDenmark(3).Text
                        .txtDato.Text = VB6.Format(Today, "Short Date")

                        PrintUI.PrintReport(objDKRpt, 7005)
                    End With
                    objDKRpt = Nothing
                Case OPUS.Main.OpusCountry.Finland
                    With objFiRpt
                        ' bSwedish is only ever set to True here; with the box unchecked the new
                        ' report keeps its default.
                        If chkSwedish.Checked Then .bSwedish = True

                        ' ContactType 1 prints the person's name and Finnish SSN; 0 and any other
                        ' value print CompanyName with an empty date of birth.
                        If objPas.ContactType = 1 Then
                            .txtPatientName.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .txtDateOfBirth.Text = CreateFinnishSSN(objPas.PasFDato, objPas.PasPersNr)
                        ElseIf objPas.ContactType = 0 Then
                            .txtPatientName.Text = objPas.CompanyName
                            .txtDateOfBirth.Text = ""
                        Else
                            .txtPatientName.Text = objPas.CompanyName
                            .txtDateOfBirth.Text = ""
                        End If

                        WkrPrint.IniWorker(pubWID, pubCID)
                        SetupPrescription(objFiRpt, 0)
                        If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                            Dim postadd As String = WkrPrint.PostAdr
                        End If


                        'This is how it is supposed to be done:
                        '
                        'http://www.fimea.fi/web167.nsf/0/2B0AC9D406BA9CBDC22571EE0031E3D8?OpenDocument
                        'An example of a DispatchLabel with "lääkeainekieltoevästetty" and "Ei korvausluokkaa" hasn't been provided
                        'and is thus not implemented in this code!!


                        ' WkrPrint.Specialist contains information on "Notice 2002/24 from FiMea", "Decision 1130/06 from FiMea",
                        ' "Notice 1/2006 from FiMea (KELA's current valid guide)", "KELA's compensation materials for regular substances"
                        'deciding if a prescription will be "lääkeainekieltoevästetty"
                        'If it applies, the prescription-form's colour, default being Blue, CheckMarks (flag is.DrugSubstanceBanned) should be Red

                        GetSpecialistArea(WkrPrint.Specialist, chkSwedish.Checked)
                        PrintUI.PrintReport(objFiRpt, 7005)
                    End With
                    objFiRpt = Nothing
                    ' Clearing the box here means the Swedish choice does not carry over to the
                    ' next Finnish print.
                    chkSwedish.Checked = False

                Case OPUS.Main.OpusCountry.Iceland
                    ' The Icelandic report is created inside its own case and filled straight from
                    ' the form's controls; no WkrPrint data is read.
                    Dim objIsLyfseðill As New rptIsLyfsedill
                    objIsLyfseðill.artxtName.Text = _
                            objPas.PasFNavn & " " & objPas.PasENavn
                    With objIsLyfseðill
                        .artxtValidDate.Text = _
                            dtmValidDate.Value.ToShortDateString
                        ' For example, a birth date of 5 March 1980 with PasPersNr "1234" prints
                        ' as 050380-1234.
                        .artxtBirthdate.Text = _
                            objPas.PasFDato.ToString("ddMMyy") & "-" & _
                            objPas.PasPersNr
                        .artxtMedicine1.Text = _
                            txtNameOfMedicine1.Text
                        .artxtFormOfMedicine1.Text = _
                            txtFormOfMedicine1.Text
                        .artxtStrength1.Text = _
                            txtStrength1.Text
                        .artxtQuantity1.Text = _
                            txtQuantity1.Text
                        .artxtInstructions1.Text = _
                            txtInstructions1.Text
                        .artxtServeoptions2.Text = _
                            txtServeroption2.Text
                        .artxtServeoptions3.Text = _
                            txtServeoption3.Text
                        ' Serve options 1 and 4 are shown or hidden by their checkboxes, while 2
                        ' and 3 copy text.
                        .artxtServeoptions1.Visible = _
                            chkServeoption1.Checked
                        .artxtServeroptions4.Visible = _
                            chkServeoption4.Checked
                        ' The second medicine's name comes from txtNameOfMedicine, the control
                        ' without a number suffix.
                        .artxtMedicine2.Text = _
                            txtNameOfMedicine.Text
                        .artxtFormOfMedicine2.Text = _
                            txtFormOfMedicine2.Text
                        .artxtStrength2.Text = _
                            txtStrength2.Text
                        .artxtQuantity2.Text = _
                            txtQuantity2.Text
                        .artxtInstructions2.Text = _
                            txtInstructions2.Text
                        ' The issue date is always today, whatever dtmValidDate holds.
                        .artxtDateOfIssue.Text = _
                            Now().Date.ToShortDateString
                    End With
                    PrintUI.PrintReport(objIsLyfseðill, 7004)
                Case Else
                    ' Telephone or fax selects rptResept, neither selects rptResept2; both
                    ' branches fill the same fields the same way.
                    If TlfReseptOpt.Checked Or FaxReseptOpt.Checked Then
                        With objNORRpt
                            ' Tittel is passed ByRef but only read, becoming the report header.
                            .lblHeader.Text = Tittel
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1

                            ' Without Adr2, P4 is left as the report defines it and postcode and
                            ' town move up into P3.
                            If objPas.PasAdr2 <> "" Then
                                .P3.Text = objPas.PasAdr2
                                .P4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                            Else
                                .P3.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                            End If

                            WkrPrint.IniWorker(pubWID, pubCID)
                            .C1.Text = WkrPrint.PrintLine_Renamed(1)
                            .C2.Text = WkrPrint.PrintLine_Renamed(2)
                            .C3.Text = WkrPrint.PrintLine_Renamed(3)
                            .C4.Text = WkrPrint.PrintLine_Renamed(4)
                            .C5.Text = WkrPrint.PrintLine_Renamed(5)
                            .C6.Text = WkrPrint.PrintLine_Renamed(6)
                            ' C7 is resource string 3930, a colon, and the ReseptID.
                            .C7.Text = VB6.LoadResString(3930) & ": " & objWkr.ReseptID
                            .Logo.Image = WkrPrint.LogoType
                            .Dato.Text = VB6.Format(Today, "Short Date")
                            .Pasientnr.Text = objPas.Code1
                            .Fdato.Text = CreateNOFnr(objPas.PasFDato, objPas.PasPersNr)
                            .txtWkr.Text = objWkr.WkrFullName
                            Teller = lstReceiptSelected.Items.Count
                            ' Every NOResept entry is cleared first, so an entry no longer in the
                            ' list is not left active from an earlier print.
                            For Teller = 0 To UBound(NOResept)
                                NOResept(Teller).Aktiv = False
                            Next

                            ' Each list item is compared with every NOResept entry, so all entries
                            ' sharing a matching ID become active.
                            For Each l As VB6.ListBoxItem In lstReceiptSelected.Items
                                For Teller = 0 To UBound(NOResept)
                                    If NOResept(Teller).ID = l.ItemData Then
                                        NOResept(Teller).Aktiv = True
                                    End If
                                Next
                            Next
                        End With
                        ' The NOResept flags are all set before PrintReport runs.
                        PrintUI.PrintReport(objNORRpt, 7005)
                        objNORRpt = Nothing
                    Else
                        'Det blir lett resept!
                        With objNORRpt2
                            ' Same filling as the rptResept branch above; only the report class
                            ' differs.
                            .lblHeader.Text = Tittel
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1

                            If objPas.PasAdr2 <> "" Then
                                .P3.Text = objPas.PasAdr2
                                .P4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                            Else
                                .P3.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                            End If

                            WkrPrint.IniWorker(pubWID, pubCID)
                            .C1.Text = WkrPrint.PrintLine_Renamed(1)
                            .C2.Text = WkrPrint.PrintLine_Renamed(2)
                            .C3.Text = WkrPrint.PrintLine_Renamed(3)
                            .C4.Text = WkrPrint.PrintLine_Renamed(4)
                            .C5.Text = WkrPrint.PrintLine_Renamed(5)
                            .C6.Text = WkrPrint.PrintLine_Renamed(6)
                            .C7.Text = VB6.LoadResString(3930) & ": " & objWkr.ReseptID
                            .Logo.Image = WkrPrint.LogoType
                            .Dato.Text = VB6.Format(Today, "Short Date")
                            .Pasientnr.Text = objPas.Code1
                            .Fdato.Text = CreateNOFnr(objPas.PasFDato, objPas.PasPersNr)
                            .txtWkr.Text = objWkr.WkrFullName
                            Teller = lstReceiptSelected.Items.Count
                            ' Same reset and re-marking of NOResept as in the branch above.
                            For Teller = 0 To UBound(NOResept)
                                NOResept(Teller).Aktiv = False
                            Next


                            For Each l As VB6.ListBoxItem In lstReceiptSelected.Items
                                For Teller = 0 To UBound(NOResept)
                                    If NOResept(Teller).ID = l.ItemData Then
                                        NOResept(Teller).Aktiv = True
                                    End If
                                Next
                            Next
                        End With
                        PrintUI.PrintReport(objNORRpt2, 7005)
                        objNORRpt2 = Nothing
                    End If
            End Select

        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.LagResept")
        End Try
    End Function
    ''' <summary>
    ''' Lager en liten Resept for Dansk/svensk håndverkere
    ''' </summary>
    Private Function LagMiniResept(ByRef Tittel As String) As Integer
        ' Fills rptMiniResept with the same patient, print-line and NOResept handling as the
        ' Norwegian forms but sets no header, so Tittel is never read.
        Try
            Dim Teller As Integer
            Dim objNORRpt As New rptMiniResept

            With objNORRpt
                .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                .P2.Text = objPas.PasAdr1

                If objPas.PasAdr2 <> "" Then
                    .P3.Text = objPas.PasAdr2
                    .P4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                Else
                    .P3.Text = objPas.PasPostNr & " " & objPas.PasPostSted
                End If

                WkrPrint.IniWorker(pubWID, pubCID)
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = LoadResString(3930) & ": " & objWkr.ReseptID
                .Logo.Image = WkrPrint.LogoType
                .Dato.Text = Format(Today, "Short Date")
                .Pasientnr.Text = objPas.Code1
                .Fdato.Text = CreateNOFnr(objPas.PasFDato, objPas.PasPersNr)
                .txtWkr.Text = objWkr.WkrFullName
                Teller = lstReceiptSelected.Items.Count
                ' NOResept is reset and re-marked from lstReceiptSelected exactly as in
                ' LagResept's Norwegian branches.
                For Teller = 0 To UBound(NOResept)
                    NOResept(Teller).Aktiv = False
                Next


                For Each l As VB6.ListBoxItem In lstReceiptSelected.Items
                    For Teller = 0 To UBound(NOResept)
                        If NOResept(Teller).ID = l.ItemData Then
                            NOResept(Teller).Aktiv = True
                        End If
                    Next
                Next

            End With

            ' Both arms make the same PrintReport call with 7005.
            If TlfReseptOpt.Checked Then
                PrintUI.PrintReport(objNORRpt, 7005)
            Else
                PrintUI.PrintReport(objNORRpt, 7005)
            End If
            ' Errors from filling or printing go to VisErr under this method's own name.
            objNORRpt = Nothing

        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.LagMiniResept")
        End Try
    End Function
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Closes the form without printing anything; an error raised while closing is shown
        ' through VisErr.
        Try
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.cmdCancel_Click")
        End Try
    End Sub
#End Region
End Class
