' Builds the text of a dental journal line and saves it, one row per tooth, per jaw or once. Lagre
' is the entry point: it clears the update flags, optionally pulls the first treatment row, then
' switches on GrpCode to adjust the text, GrpCodeX/GrpCodeY, the record ID and patient flags
' before calling SaveData. It ends by refreshing the active customer if any branch flagged a
' change, and then the scheduler forms. SettRensing builds root-canal cleaning text through
' SettRensingText, which shares a count and a text accumulator by reference. SettTimepriser fills
' a price list from the Pris table. The Swedish helper may ask to start a new compensation period
' and create its start record.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General.UserMessage
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#Region "frmJrLinje"
Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' When this is set, a Swedish save first calls PrepareForSv3TreatmentUpdate.
    ''' </summary>
    Private hasSv3Connection As Boolean
    ''' <summary>
    ''' These five flags are cleared at the start of every Lagre call.
    ''' </summary>
    Private _bwUpdated As Boolean
    Private _opgUpdated As Boolean
    Private _xrayUpdated As Boolean
    Private _recDateUpdated As Boolean
    Private _examDateUpdated As Boolean
    ''' <summary>
    ''' Lagre sets this after it refreshes the active customer; nothing here clears it again.
    ''' </summary>
    Public ActiveCustomerRefreshed As Boolean
    ''' <summary>
    ''' Lagre sets GrpCodeX and GrpCodeY only for particular group codes; other codes leave the
    ''' earlier value.
    ''' </summary>
    Public GrpCodeX As Short
    Public GrpCodeY As Short
    ''' <summary>
    ''' Lagre sets this to 1 when chkJournalFinished is checked and never sets it back to 0.
    ''' </summary>
    Public JournalFinished As Short
    Public Dato As Date
    ''' <summary>
    ''' Lagre sets this when it catches an exception.
    ''' </summary>
    Private DebiteringErr As Boolean
    ''' <summary>
    ''' Lagre clears this when it catches an exception.
    ''' </summary>
    Private DoUnload As Boolean

    Public WithEvents chkJournalFinished As System.Windows.Forms.CheckBox
    Public WithEvents cboJaw As System.Windows.Forms.ComboBox
    Public WithEvents cboTimeDeb As System.Windows.Forms.ComboBox
    Public WithEvents lstHon As System.Windows.Forms.ListBox
    Public WithEvents TilleggChk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Lagre reads indexes 0 to 7 for codes 10300, 21200 and 28000.
    ''' </summary>
    Public WithEvents KodeOpt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    ''' <summary>
    ''' The meaning of each index depends on the group code; for 25500 and 29330, indexes 0, 1 and 2
    ''' select the BW, OPG and X-ray updates.
    ''' </summary>
    Public WithEvents chk As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    ''' <summary>
    ''' Channel rows 0 to 6 are passed as label, reamer, length and reference to SettRensingText.
    ''' </summary>
    Public WithEvents lKanal6 As System.Windows.Forms.Label
    Public WithEvents lKanal5 As System.Windows.Forms.Label
    Public WithEvents lKanal4 As System.Windows.Forms.Label
    Public WithEvents lKanal3 As System.Windows.Forms.Label
    Public WithEvents lKanal2 As System.Windows.Forms.Label
    Public WithEvents lKanal1 As System.Windows.Forms.Label
    Public WithEvents lKanal0 As System.Windows.Forms.Label
    Public WithEvents tReamer6 As System.Windows.Forms.TextBox
    Public WithEvents tReamer5 As System.Windows.Forms.TextBox
    Public WithEvents tReamer4 As System.Windows.Forms.TextBox
    Public WithEvents tReamer3 As System.Windows.Forms.TextBox
    Public WithEvents tReamer2 As System.Windows.Forms.TextBox
    Public WithEvents tReamer1 As System.Windows.Forms.TextBox
    Public WithEvents tLengde6 As System.Windows.Forms.TextBox
    Public WithEvents tLengde5 As System.Windows.Forms.TextBox
    Public WithEvents tLengde4 As System.Windows.Forms.TextBox
    Public WithEvents tLengde3 As System.Windows.Forms.TextBox
    Public WithEvents tLengde2 As System.Windows.Forms.TextBox
    Public WithEvents tLengde1 As System.Windows.Forms.TextBox
    Public WithEvents tLengde0 As System.Windows.Forms.TextBox
    Public WithEvents tRef6 As System.Windows.Forms.TextBox
    Public WithEvents tRef5 As System.Windows.Forms.TextBox
    Public WithEvents tRef4 As System.Windows.Forms.TextBox
    Public WithEvents tRef3 As System.Windows.Forms.TextBox
    Public WithEvents tRef2 As System.Windows.Forms.TextBox
    Public WithEvents tRef1 As System.Windows.Forms.TextBox
    Public WithEvents tRef0 As System.Windows.Forms.TextBox
    Public WithEvents optTVR2008 As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Subscription As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Appends one canal to strRensning only when a reamer size is entered, and counts it in Antal.
    ''' For example, label "MB", reamer "25", length "21" and ref "A" give "MB:F 25/21mm A"; a
    ''' second canal is added after ", ".
    ''' </summary>
    Private Sub SettRensingText(ByRef Antal As Short, ByRef strRensning As String, ByRef lblKanal As Label, ByRef txtReamer As TextBox, ByRef txtLengde As TextBox, ByVal txtRef As TextBox)
        Try
            If txtReamer.Text <> "" Then
                Antal = Antal + 1
                If strRensning = "" Then
                    strRensning = lblKanal.Text & ":"
                Else
                    strRensning = strRensning & ", " & lblKanal.Text & ":"
                End If
                strRensning = strRensning + "F " & txtReamer.Text
                If txtLengde.Text <> "" Then
                    strRensning = strRensning + "/" + txtLengde.Text + "mm"
                End If
                If txtRef.Text <> "" Then
                    strRensning = strRensning & " " & txtRef.Text
                End If

            End If
        Catch ex As Exception
            ' An exception is reported here, and any change already made to Antal or strRensning
            ' stays.
            VisErr(Me, ex, "frmJrLinje.SettRensingText")

        End Try
    End Sub
    ''' <summary>
    ''' Visits channels 0 to 6 in order, so the canals appear in channel order in the text.
    ''' </summary>
    Private Sub SettRensing()
        Try
            Dim Antal As Short
            Dim strRensning As String
            Antal = 0
            strRensning = ""
            SettRensingText(Antal, strRensning, lKanal0, tReamer0, tLengde0, tRef0)
            SettRensingText(Antal, strRensning, lKanal1, tReamer1, tLengde1, tRef1)
            SettRensingText(Antal, strRensning, lKanal2, tReamer2, tLengde2, tRef2)
            SettRensingText(Antal, strRensning, lKanal3, tReamer3, tLengde3, tRef3)
            SettRensingText(Antal, strRensning, lKanal4, tReamer4, tLengde4, tRef4)
            SettRensingText(Antal, strRensning, lKanal5, tReamer5, tLengde5, tRef5)
            SettRensingText(Antal, strRensning, lKanal6, tReamer6, tLengde6, tRef6)
            ' Nothing is appended when no reamer is filled in. Otherwise the count, a resource
            ' word and the canal list are appended to the existing tTekst.
            If strRensning <> "" Then
                tTekst.Text = tTekst.Text & " " & CStr(Antal)
                ' Resource 3227 is used for exactly one canal and 3228 for two or more, for
                ' example " 2 <3228> MB:F 25/21mm, D:F 30".
                If Antal = 1 Then
                    tTekst.Text = tTekst.Text & " " & LoadResString(3227) & " " & strRensning
                Else
                    tTekst.Text = tTekst.Text & " " & LoadResString(3228) & " " & strRensning
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettRensing")

        End Try
    End Sub

    ''' <summary>
    ''' Set all time price items.
    ''' </summary>
    Private Sub SettTimepriser()
        ' The recordset is created before Try so that Finally can close it if an exception leaves
        ' it open.
        Dim rs As New ADODB.Recordset
        Try
            Dim sPriceText As String = ""
            Dim BIDTemp As Object
            ' The Norwegian branch fills cboTimeDeb, and every other language fills lstHon.
            Select Case OpusLang
                Case Norsk.OpusLanguage.NorwegianNorwegian
                    '15.05.06 
                    cboTimeDeb.Items.Clear()
                    ' Opens the Pris table by name with a forward-only, read-only cursor.
                    rs.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            BIDTemp = rs.Fields("BID").Value
                            ' Keeps rows whose BID equals pubWID, or 0 for shared prices. BIDTemp
                            ' is Object, so the comparison is late-bound.
                            If BIDTemp = pubWID OrElse BIDTemp = 0 Then
                                ' Pads the text to 35 characters, then adds currency and price.
                                ' Math.Max stops a negative Space count, and texts longer than 35
                                ' characters are kept whole in this branch.
                                sPriceText = rs.Fields("Tekst").Value & Space(Math.Max(0, 35 - Len(rs.Fields("Tekst").Value))) & " " & _
                                    GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & rs.Fields("Timepris").Value
                                ' The hourly price is stored as the item data, so the caller can
                                ' read the price without parsing the text.
                                cboTimeDeb.Items.Add(New VB6.ListBoxItem(sPriceText, rs.Fields("Timepris").Value))
                            End If
                            rs.MoveNext()
                        Loop
                    End If

                    If cboTimeDeb.Items.Count > 0 Then cboTimeDeb.SelectedIndex = 0

                    rs.Close()
                    ' Setting rs to Nothing after closing it makes the Finally check skip it.
                    rs = Nothing
                Case Else
                    lstHon.Items.Clear()
                    rs.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            BIDTemp = rs.Fields("BID").Value
                            If BIDTemp = pubWID OrElse BIDTemp = 0 Then
                                ' This branch cuts the text to 35 characters, so Space(35 - Len)
                                ' below is never negative.
                                If Len(rs.Fields("Tekst").Value) > 35 Then
                                    sPriceText = Mid(rs.Fields("Tekst").Value, 1, 35)
                                Else
                                    sPriceText = IkkeNull(rs.Fields("Tekst").Value)
                                End If
                                sPriceText = sPriceText & Space(35 - Len(sPriceText)) & " " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & rs.Fields("Timepris").Value
                                lstHon.Items.Add(New VB6.ListBoxItem(sPriceText, rs.Fields("Timepris").Value))
                            End If
                            rs.MoveNext()
                        Loop
                    End If
                    If lstHon.Items.Count > 0 Then lstHon.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
            End Select
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettTimepriser")
        Finally
            ' Closes the recordset only if an exception happened while it was still open.
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' lngGlobalID is used as the record ID only for group code 27000.
    ''' </summary>
    Public Sub Lagre(Optional ByRef lngGlobalID As Integer = 0)
        Try
            Dim i As Short
            Dim ID As Integer
            Dim CustomerChanged As Boolean

            _bwUpdated = False
            _opgUpdated = False
            _xrayUpdated = False
            _recDateUpdated = False
            _examDateUpdated = False
            ' bSaveMode is cleared in this method only on the early-exit path at ExitSub.
            bSaveMode = True

            ' Because And binds tighter than Or, this reads (flashOn And DoLynet) Or Treatment
            ' set, and then requires GrpMain "P" or "U". The operators do not short-circuit, so
            ' DoLynet is always called.
            If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                If dgvTreatments.Rows.Count > 0 Then
                    dgvTreatments.Rows(0).Selected = True
                    SettAvListe()
                ElseIf tTekst.Text = "" Then
                    ' With the condition above true, no treatment rows and an empty text, nothing
                    ' is saved.
                    GoTo ExitSub
                End If
            End If

            ' Code 12200 with a pending GLBLong: GLBLong is cleared in every language, but the
            ' Spanish path keeps ID 0 and its own text.
            If GrpCode = 12200 And GLBLong > 0 Then
                If OpusLang <> Norsk.OpusLanguage.Spanish Then
                    tTekst.Text = "Kjeveortopedisk registreringsskjema"
                    ID = GLBLong
                End If
                GLBLong = 0
            Else
                Select Case GrpCode
                    'Rensing av rotkanaler
                    Case 29400
                        ' The cleaning text is appended before LagreRensing, so the saved row
                        ' includes it.
                        SettRensing()
                        ' If a prognosis is set and box 0 is unchecked, the user is asked;
                        ' answering Yes checks box 0 before it is read below.
                        If SattPrognose And chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            If ShowQuestion(Me, LoadResString(3230)) = Windows.Forms.DialogResult.Yes Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        End If
                        If chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then GrpCodeY = 1
                        ID = LagreRensing()
                    ' Each checked option among the eight overwrites GrpCodeX, so with several
                    ' checked the last one wins; TilleggChk also appends the option caption to the
                    ' text.
                    Case 10300, 21200, 28000
                        For i = 0 To 7
                            If KodeOpt(i).Checked Then
                                GrpCodeX = i
                                If TilleggChk.CheckState = System.Windows.Forms.CheckState.Checked Then tTekst.Text = tTekst.Text & " " & KodeOpt(i).Text
                            End If
                        Next i

                    Case 27000 'osteoplastikk
                        If tTekst.Text = "" Then tTekst.Text = LoadResString(3231)
                        ID = lngGlobalID
                        GLBLong = 0
                    Case 22803 ' endodontisk standardskjema
                        If tTekst.Text = "" Then tTekst.Text = LoadResString(3232)
                        ID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22806
                        If tTekst.Text = "" Then tTekst.Text = "Surgery epicrisis form"
                        ID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                        ' Oppdater fra avlistruten - DG-tester
                    Case 22100, 22150, 22151, 22250, 22255, 22850, 29371, 29392, 29399, 32100
                        ' These codes take ID from GLBLong but, unlike 22800 below, leave GLBLong
                        ' set.
                        ID = GLBLong
                        ' Endodontisk undersøkelsesskjema
                    Case 22801, 22805
                        ID = JOURNAL1.GLBEndoID
                        ' kontaktet pt av tannlege
                    Case 6101
                        OpusGlobal.Instance.MainWebService.UpdatePatientActorNotCalledByDelay(GLBPID)
                        ' Option Strict Off lets 1 convert to True here.
                        CustomerChanged = 1
                    Case 6201
                        OpusGlobal.Instance.MainWebService.UpdatePatientActorNotCalledByPlan(GLBPID)
                        CustomerChanged = 1
                    Case 24000
                        ' Same flash/treatment condition as above, with box 0 also checked, before
                        ' updating the recall and exam dates.
                        If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") And chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateRecDate()
                            UpdateExamDate()

                            CustomerChanged = True
                        End If
                        ' For Utg1 values 1, 2, 5 or 6 with box 3 checked, GrpCode becomes 24001
                        ' before saving, so the later flash checks and SaveData use the new code.
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then 'Behandlingsplan diag og prognose
                            If chk(3).CheckState = System.Windows.Forms.CheckState.Checked Then GrpCode = 24001
                        End If
                    Case 25500, 29330
                        If chk(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateBW()
                            CustomerChanged = 1
                        End If

                        If chk(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateOPG()
                            CustomerChanged = 1
                        End If
                        If chk(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateXray()
                            CustomerChanged = 1
                        End If
                    Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                        'Gjør dette for vanlig, med-foresatt og henvist HA-samtaler.
                        If chk(1).Checked Then GrpCodeY = 1
                    Case 25000 'Luksasjon, Utstikk, Okklusjon
                        'Oppdater andre kolonne for utstikk
                        If chk(2).Checked = True Then GrpCodeY = 1
                        'Oppdater første kolonne for okklusjon
                        If chk(3).Checked = True Then GrpCodeX = 1
                    Case 22800
                        ID = GLBLong
                        GLBLong = 0
                    Case 2500
                        GrpCodeY = 1
                End Select
            End If

            If chkJournalFinished.Checked = True Then JournalFinished = 1

            If OpusLang = Norsk.OpusLanguage.Sweden AndAlso hasSv3Connection Then
                PrepareForSv3TreatmentUpdate()
            End If
            If OpusLang = Norsk.OpusLanguage.Spanish Then
                _savingRows = True
            End If
            ' Finds the first space in the first tooth item's display name. Text before it that is
            ' numeric, such as "11" in "11 ...", selects the per-tooth loop.
            Dim idx As Short = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)

            ' 20021209
            If IsNumeric(Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, idx - 1)) Then
                ' Verifisering av tegning tar ID som argument for å kunne laste tegning, mens lagring tar tannindeks!
                ' Always loop through all teeth in cboTn!!!
                For i = 0 To cboTn.Items.Count - 1
                    'Lynet?
                    If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                        ' Selecting tooth i before HentData loads that tooth's data, which
                        ' SettAvListe and SaveData then use.
                        cboTn.SelectedIndex = i
                        HentData()
                        If dgvTreatments.Rows.Count > 0 Then
                            SettAvListe()
                        End If
                    End If
                    SaveData(ID, i)
                Next i
            Else
                'Lynet?
                If (Journal.DefInstance.flashOn And DoLynet(GrpCode) Or Treatment <> Guid.Empty) And (GrpMain = "P" Or GrpMain = "U") Then
                    ' A single row without a tooth index, after loading data and applying the
                    ' treatment list.
                    HentData()
                    If dgvTreatments.Rows.Count > 0 Then
                        SettAvListe()
                    End If
                    SaveData(ID)
                ElseIf cboJaw.Visible Then
                    'If this point is reached with cboJaw visible, it is an indication of 
                    'something is wrong. Bug report BI0002758-C.
                    Select Case OpusLang
                        ' These languages save one row and ignore the jaw selection.
                        Case Norsk.OpusLanguage.Swiss, Norsk.OpusLanguage.English
                            SaveData(ID)

                        Case Else
                            ' The selected jaw's item data picks the rows: both jaws give an upper
                            ' row and then a lower row with index 1, and a single jaw gives one
                            ' row for that jaw.
                            Select Case CInt(VB6.GetItemData(cboJaw, cboJaw.SelectedIndex))
                                Case OPUS.Main.Jaw.BothJaws
                                    SaveData(ID, DefaultJaw:=JOURNAL1.Jaw.UpperJaw)
                                    SaveData(ID, 1, JOURNAL1.Jaw.LowerJaw)
                                Case OPUS.Main.Jaw.UpperJaw, OPUS.Main.Jaw.LowerJaw
                                    SaveData(ID, DefaultJaw:=CInt(VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)))
                                Case Else
                                    SaveData(ID)
                            End Select
                    End Select
                Else
                    SaveData(ID)
                End If
            End If
            ' The customer is refreshed once after all rows are saved, however many branches
            ' flagged a change.
            If CustomerChanged Then
                OpusGlobal.Instance.RefreshActiveCustomer(Me)
                ActiveCustomerRefreshed = True
            End If
            ' Scheduler forms are refreshed after every save that reaches this point; Exit Sub
            ' then skips the ExitSub block.
            OpusGlobal.Instance.DoRefreshSchedulerForms(Me)
            Exit Sub
ExitSub:
            bSaveMode = False
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.Lagre")
            ' Records that the save failed and clears DoUnload.
            DebiteringErr = True
            DoUnload = False
        End Try
    End Sub

    ''' <summary>
    ''' Asks the user to start a new compensation period for an adult Swedish TVR2008 patient. It
    ''' can create the start record through SaveSeTVR2008StartTreatmentRecord.
    ''' </summary>
    Private Sub AskUserForNewTreatmentPeriodSweden(Optional ByVal treatmentDate As Date? = Nothing)
        Dim ogl = OpusGlobal.Instance
        Dim pdh = DirectCast(ogl.ActiveCustomerHandler, PatientHandler)

        ' Skips any patient whose birth year is no more than 19 years before the current year.
        If (pdh.Data.BirthDate.Year >= Date.Now.Year - 19) Then
            Exit Sub
        End If

        'Frågan gäller endast kort 2 "Patient Tandvårdstjänstreform 2008" och lilla knappen "Patient Tandvårdstjänstreform 2008 67%" och 'Helpension Access'
        If Not (optTVR2008.Checked OrElse optTVR2008Compensation67.Checked OrElse optTVR2008Subscription.Checked) Then
            Exit Sub
        End If

        ' The question applies only when a treatment is selected and the main group is "U".
        If cboTreatment.SelectedIndex = -1 OrElse GrpMain <> "U" Then
            Exit Sub
        End If

        ' Nothing for Date is Date.MinValue, which means no period start is known yet.
        Dim lastHighCostRowDate As Date = Nothing

        If pdh.FkPatientData.HighCostStartDate.HasValue Then
            lastHighCostRowDate = pdh.FkPatientData.HighCostStartDate.Value
        End If

        ' Finds the latest visible code-1300 row for this patient and pubCID under insurance
        ' system 200807. The later of that date and the FK high-cost start is used.
        Dim v = sqlGet("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " AND RID = " & pubCID & " AND InsuranceSystem = 200807 AND Skjult=0 AND Kode = " & 1300 & " order by Dato DESC", True, AdoCon)

        If IsDate(v) AndAlso CDate(v) > lastHighCostRowDate Then
            lastHighCostRowDate = CDate(v)
        End If

        ' True only if one of the two sources gave a date.
        If lastHighCostRowDate > Nothing Then
            ' A period starting on the 10th of a month ends on the 9th of that month a year later;
            ' from the 10th on, the user is asked.
            If lastHighCostRowDate.AddYears(1).AddDays(-1) < Today.Date Then
                If ShowQuestion("Ersättningsperioden har passerat gränsen på ett år." + vbNewLine + "Vill du lägga in en ny journalrad med start av ersättningsperiod?") = Windows.Forms.DialogResult.Yes Then
                    Dim text = SeHighCostRowText.PeriodStart(ogl.ActiveBusiness.CompanyName, MainOpus.LDato)
                    ' The new record is dated MainOpus.LDato in this branch.
                    SaveSeTVR2008StartTreatmentRecord(ogl, MainOpus.LDato, text)
                End If
            End If
        Else
            ' With no known period start, the user is asked only if FK data has been checked at
            ' least once.
            If pdh.FkPatientData.LastCheckedDate.HasValue Then
                Dim treatmentDateString As String
                ' With no treatment date, the question omits the date phrase.
                If treatmentDate Is Nothing Then
                    treatmentDateString = ""
                Else
                    treatmentDateString = String.Format(" på behandligsdatum den {0}", treatmentDate.Value.ToShortDateString())
                End If
                If ShowQuestion(String.Format("FK-info för denna patient uppdaterades {0}.{1}Det finns inte längre någon aktiv ersättningsperiod (okänd)!{1}{1}Vill du lägga in en ny journalrad med start av ersättningsperiod{2}?", pdh.FkPatientData.LastCheckedDate.Value.ToShortDateString(), vbNewLine, treatmentDateString)) = Windows.Forms.DialogResult.Yes Then
                    Dim text = SeHighCostRowText.PeriodStart(ogl.ActiveBusiness.CompanyName, dtpBehDato.Value)
                    ' In this branch the record is dated from dtpBehDato, not from MainOpus.LDato.
                    SaveSeTVR2008StartTreatmentRecord(ogl, dtpBehDato.Value, text)
                End If
            End If
        End If

    End Sub



    ''' <summary>
    ''' Passes the active employee, business, customer actor and user, the date and the text, with 0
    ''' as the last argument, to the dental web service.
    ''' </summary>
    Private Sub SaveSeTVR2008StartTreatmentRecord(ByVal globalInstance As OpusGlobal, ByVal treatmentDate As Date, ByVal recordText As String)
        globalInstance.DentalWebService.TandenCreateSeTVR2008StartTreatmentRecord(globalInstance.ActiveEmployee.ELID, globalInstance.ActiveBusiness.BLID,
                                                                              globalInstance.ActiveCustomer.ActorID, globalInstance.ActiveUser.UserID,
                                                                              treatmentDate, recordText, 0)
    End Sub
End Class
#End Region
