Imports Microsoft.VisualBasic.Compatibility
Imports System.Diagnostics.Debug
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.Data.Treatment
Imports OPUS.UI.Main
Imports OPUS.Data.Common
Imports OPUS.Data.Journal.Dialog
Imports OPUS.Data.Journal
Imports OPUS.Data.Price
Imports OPUS.Global

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Lagre rensing"
    Private Function LagreRensing() As Integer
        Dim blnHasVal As Boolean
        Try
            Dim intCounter As Integer
            Dim strSql1 As String
            Dim strSql2 As String
            Dim strSql3 As String
            Dim strSql4 As String
            Dim conTmp As ADODB.Connection
            strSql1 = ""
            strSql2 = ""
            strSql3 = ""
            strSql4 = ""
            ' Only the reamer boxes decide whether a row is written. Lengths or references typed
            ' without any reamer are not stored.
            For intCounter = 0 To 6
                If Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text <> "" Then
                    blnHasVal = True
                    Exit For
                End If
            Next intCounter
            If blnHasVal Then
                ' This uses its own connection, opened from the shared connection string, so the
                ' identity read below is not affected by other inserts on the shared connection.
                conTmp = New ADODB.Connection
                conTmp.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
                conTmp.CommandTimeout = 200
                conTmp.Open()
                For intCounter = 0 To 6
                    If Me.frameEndo.Controls.Item("tLengde" & intCounter.ToString).Text <> "" Then
                        ' strSql4 starts empty and becomes ", " after the first value, so the
                        ' column list and value list stay in step. Example: length 21 and reamer
                        ' 25 on channel 0 give "M10, M20" and "'21', '25'".
                        strSql2 = strSql2 & strSql4 & "M1" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tLengde" & intCounter.ToString).Text) Then
                            ' Quotes are doubled so the text stays inside its SQL literal. Every
                            ' value is stored as text, numeric or not.
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tLengde" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tLengde" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                    If Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text <> "" Then
                        strSql2 = strSql2 & strSql4 & "M2" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text) Then
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tReamer" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tReamer" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                    If Me.frameEndo.Controls.Item("tRef" & intCounter.ToString).Text <> "" Then
                        strSql2 = strSql2 & strSql4 & "M3" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tRef" & intCounter.ToString).Text) Then
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tRef" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tRef" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                Next intCounter
                strSql1 = "INSERT INTO Endo (" & strSql2 & ") VALUES (" & strSql3 & ")"
                conTmp.Execute(strSql1)
                ' @@IDENTITY is tracked per connection, so it is read on conTmp, the same
                ' connection that ran the INSERT. When no reamer box is filled, nothing is
                ' inserted and the function returns 0.
                LagreRensing = CInt(DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT @@IDENTITY", True, conTmp)))
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.LagreRensing")
        End Try
    End Function
#End Region

#Region "Sett Funktjon For Å Generere Rensing-Tekst"
    ''' <summary>
    ''' Antal and strRensning are ByRef accumulators shared across the seven calls. A channel is
    ''' counted only when its reamer box has text; its length and reference are ignored otherwise.
    ''' Example: label text X, reamer 25, length 21, reference R gives "X:F 25/21mm R".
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
                strRensning = strRensning & "F " & txtReamer.Text
                If txtLengde.Text <> "" Then
                    strRensning = strRensning & "/" & txtLengde.Text & "mm"
                End If
                If txtRef.Text <> "" Then
                    strRensning = strRensning & " " & txtRef.Text
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettRensingText")
        End Try
    End Sub
#End Region

#Region "Set Rensing"
    Private Sub SettRensing()
        Try
            Dim Antal As Short
            Dim strRensning As String

            Antal = 0
            strRensning = ""

            ' Channels are listed in order 0 to 6, and the text follows that order.
            Call SettRensingText(Antal, strRensning, lKanal0, tReamer0, tLengde0, tRef0)
            Call SettRensingText(Antal, strRensning, lKanal1, tReamer1, tLengde1, tRef1)
            Call SettRensingText(Antal, strRensning, lKanal2, tReamer2, tLengde2, tRef2)
            Call SettRensingText(Antal, strRensning, lKanal3, tReamer3, tLengde3, tRef3)
            Call SettRensingText(Antal, strRensning, lKanal4, tReamer4, tLengde4, tRef4)
            Call SettRensingText(Antal, strRensning, lKanal5, tReamer5, tLengde5, tRef5)
            Call SettRensingText(Antal, strRensning, lKanal6, tReamer6, tLengde6, tRef6)

            ' The count and the channel list are appended to the existing journal text, never
            ' replacing it. Resource 3227 is used for a count of one and 3228 for any other count.
            If strRensning <> "" Then
                tTekst.Text = tTekst.Text & " " & Antal
                If Antal = 1 Then
                    tTekst.Text = tTekst.Text & " " & UpgradeSupport.LoadResString(3227) & " " & strRensning
                Else
                    tTekst.Text = tTekst.Text & " " & UpgradeSupport.LoadResString(3228) & " " & strRensning
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettRensing")
        End Try
    End Sub
#End Region


#Region "Sett timepriser"
    Private Sub SettTimepriser()
        Try
            Dim rs As New ADODB.Recordset
            Dim strItem As String = ""
            ' Language 2 fills cboTimeDeb, and every other language fills lstHon. Only price rows
            ' with BID equal to pubWID or 0 are listed.
            Select Case UpgradeSupport.OpusLang
                Case 2
                    Me.cboTimeDeb.Items.Clear()
                    rs.Open("Pris", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            Select Case rs.Fields("BID").Value
                                Case UpgradeSupport.pubWID, 0  'Alle kontoplaner
                                    strItem = rs.Fields("Tekst").Value & Space(35 - Len(rs.Fields("Tekst").Value)) & " " &
                                                       GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs.Fields("Timepris").Value)

                                    Me.cboTimeDeb.Items.Add(New VB6.ListBoxItem(strItem, CType(rs.Fields("Timepris").Value, Integer)))

                            End Select
                            rs.MoveNext()
                        Loop
                    End If
                    If Me.cboTimeDeb.Items.Count > 0 Then Me.cboTimeDeb.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
                Case Else
                    Me.lstHon.Items.Clear()
                    rs.Open("Pris", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            Select Case rs.Fields("BID").Value
                                Case UpgradeSupport.pubWID, 0  'Alle kontoplaner
                                    ' The text is cut to 35 characters so the padding below is
                                    ' never negative. Null text becomes a string through IkkeNull.
                                    If Len(rs.Fields("Tekst").Value) > 35 Then
                                        strItem = Mid(rs.Fields("Tekst").Value, 1, 35)
                                    Else
                                        strItem = CStr(DataKonv.IkkeNull(rs.Fields("Tekst").Value))
                                    End If
                                    ' Padding to 35 characters lines up the price column. Example:
                                    ' a 30-character text gets 5 spaces, then a space, the
                                    ' currency and the price.
                                    strItem = strItem & Space(35 - Len(strItem)) & " " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs.Fields("Timepris").Value)
                                    ' The item data holds the hourly price converted to Integer. A
                                    ' fractional price is rounded to the nearest whole number,
                                    ' with ties going to even.
                                    Me.lstHon.Items.Add(New VB6.ListBoxItem(strItem, CType(rs.Fields("Timepris").Value, Integer)))
                            End Select
                            rs.MoveNext()
                        Loop
                    End If
                    ' The first price is preselected whenever the list is not empty.
                    If Me.lstHon.Items.Count > 0 Then Me.lstHon.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettTimepriser")
        End Try
    End Sub
#End Region


#Region "Funksjon for å lagre data"
    Public Sub Lagre(Optional ByRef lngGlobalID As Integer = 0)
        'Save records after journal field is visited
        Dim lngEndoID As Integer
        Dim blnRefreshCustomer As Boolean
        Try

            Dim cntr As Short

            ' The update flags are reset on every save so that values from an earlier save do not
            ' carry over.
            Me._bwUpdated = False
            Me._opgUpdated = False
            Me._xrayUpdated = False
            Me._recDateUpdated = False
            Me._examDateUpdated = False
            Me.bSaveMode = True

            ' VB's And binds tighter than Or, and neither one short-circuits. This reads as
            ' (flashOn And DoLynet) Or a treatment is set, so DefInstance and DoLynet are always
            ' called. The same test is repeated below and in case 24000, and all copies must stay
            ' identical.
            If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                If dgvTreatments.Rows.Count > 0 Then
                    Me.dgvTreatments.Rows(0).Selected = True
                    Call SettAvListe()
                ElseIf Me.tTekst.Text = "" Then 'Tomrad for behandling
                    ' With no treatment rows and no text, nothing is saved and no view is
                    ' refreshed. This is the only place where bSaveMode is turned off.
                    Me.bSaveMode = False
                    Exit Sub
                End If
            End If

            ' GLBLong is cleared whenever this branch runs. The form text and the id are taken
            ' only when OpusLang is not 1.
            If Me.GrpCode = 12200 And GLBLong > 0 Then
                If UpgradeSupport.OpusLang <> 1 Then
                    Me.tTekst.Text = "Kjeveortopedisk registreringsskjema"
                    lngEndoID = GLBLong
                End If
                GLBLong = 0
            Else
                Select Case Me.GrpCode
                    Case 29400 'Rot. skjema
                        ' SettRensing appends the canal text before the Endo row is stored.
                        ' lngEndoID then holds the new Endo id, or 0.
                        SettRensing()
                        ' The question about resource 3230 is asked only when a prognosis is set
                        ' and box 0 is unchecked. Answering Yes checks the box, which sets
                        ' GrpCodeY below.
                        If SattPrognose = True And Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            If OPUS.UI.General.UserMessage.ShowQuestion(Me, UpgradeSupport.LoadResString(3230)) = System.Windows.Forms.DialogResult.Yes Then
                                Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        End If
                        If Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            Me.GrpCodeY = 1
                        End If
                        lngEndoID = LagreRensing()
                    Case 10300, 21200, 28000 'Radio Knapp
                        ' The index of the checked option becomes GrpCodeX. If several are
                        ' checked, the last one wins. The option text is added only when
                        ' TilleggChk is checked.
                        For cntr = 0 To 7
                            If Me.KodeOpt.Item(cntr).Checked = True Then
                                Me.GrpCodeX = cntr
                                If Me.TilleggChk.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    Me.tTekst.Text = Me.tTekst.Text & " " & Me.KodeOpt.Item(cntr).Text
                                End If
                            End If
                        Next
                    Case 27000 'Sykemelding
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = UpgradeSupport.LoadResString(3231)
                        End If
                        lngEndoID = lngGlobalID
                        ' GLBLong is cleared after use so that a later save does not pick up the
                        ' same id.
                        GLBLong = 0
                    Case 22803 'Notat til kontoret
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = UpgradeSupport.LoadResString(3232)
                        End If
                        lngEndoID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22806 'PE
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = "Surgery epicrisis form"
                        End If
                        lngEndoID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22801, 22805 'Endo.Status
                        lngEndoID = JOURNAL1.GLBEndoID
                        GoTo Ferdig
                    Case 22100, 22150, 22151, 22250, 22255, 22850, 29371, 29392, 29399, 32100
                        ' GLBLong is read here but left as it is.
                        lngEndoID = GLBLong
                    Case 6101
                        OpusGlobal.Instance().MainWebService.UpdatePatientActorNotCalledByDelay(UpgradeSupport.GLBPID)
                        blnRefreshCustomer = True
                    Case 6201
                        OpusGlobal.Instance().MainWebService.UpdatePatientActorNotCalledByPlan(UpgradeSupport.GLBPID)
                        blnRefreshCustomer = True
                    Case 24000 'Hvis marker-ingen ble valgt i spesialkasse
                        If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") And Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateRecDate()
                            UpdateExamDate()
                            blnRefreshCustomer = True
                        End If
                        If (UpgradeSupport.objNet.Utg1 = 5) Or (UpgradeSupport.objNet.Utg1 = 6) Or (UpgradeSupport.objNet.Utg1 = 2) Or (UpgradeSupport.objNet.Utg1 = 1) Then
                            If Me.chk.Item(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                                ' The changed GrpCode stays on the form for the rest of this save
                                ' and afterwards.
                                Me.GrpCode = 24001 'Ingen behov for trygd blir satt
                            End If
                        End If
                    Case 25500, 29330
                        If Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            ' Each checked box runs its own date update. Any one of them triggers
                            ' a customer refresh.
                            UpdateBW()
                            blnRefreshCustomer = True
                        End If
                        If Me.chk.Item(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateOPG()
                            blnRefreshCustomer = True
                        End If
                        If Me.chk.Item(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateXray()
                            blnRefreshCustomer = True
                        End If
                        GoTo Ferdig
                    Case 22800
                        lngEndoID = GLBLong
                        GLBLong = 0
                        GoTo Ferdig
                    Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                        If Me.chk(1).Checked Then
                            GrpCodeY = 1
                        End If
                    Case 25000
                        If Me.chk(2).Checked Then
                            GrpCodeY = 1
                        End If
                        If Me.chk(3).Checked Then
                            GrpCodeX = 1
                        End If
                    Case 2500
                        GrpCodeY = 1
                End Select
            End If

' Ferdig directly follows the Select, so the jumps to it skip only what lies between them. Code
' added after End Select inside the Else would be bypassed for those cases.
Ferdig:

            'when frmJrLinje is opened from other form(s)
            If Me.chkJournalFinished.Checked Then Me.JournalFinished = 1

            Dim journal_jaw As JOURNAL1.Jaw
            ' This preparation must run before any rows are saved below.
            If UpgradeSupport.OpusLang = 3 AndAlso Me.hasSv3Connection Then
                Me.PrepareForSv3TreatmentUpdate()

            End If

            If UpgradeSupport.OpusLang = 1 Then
                _savingRows = True
            End If

            ' Tooth mode is chosen when the text before the first space in the first item is
            ' numeric. cboTn needs at least one item, and that item's name needs a space. Without
            ' one, intX is 0, Mid gets a length of -1 and raises, and the save ends in the Catch.
            Dim intX As Short = InStr(1, DirectCast(Me.cboTn.Items(0), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
            If IsNumeric(Mid(DirectCast(Me.cboTn.Items(0), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, intX - 1)) Then
                'marked teeth
                For cntr = 0 To Me.cboTn.Items.Count - 1
                    If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                        ' The tooth is selected before HentData, so the data reloaded for each row
                        ' belongs to that tooth. SaveData runs once per listed tooth, with cntr as
                        ' its index.
                        Me.cboTn.SelectedIndex = cntr
                        Call HentData()
                        If dgvTreatments.Rows.Count > 0 Then
                            Call SettAvListe()
                        End If
                    End If
                    'call savedata
                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                    SaveData(lngEndoID, cntr, journal_jaw)
                Next cntr
            Else
                If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                    Call HentData()
                    If dgvTreatments.Rows.Count > 0 Then
                        Call SettAvListe()
                    End If
                    cntr = 0
                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                    Call SaveData(lngEndoID, cntr, journal_jaw)

                Else
                    If Me.cboJaw.Visible Then 'textbox maincomponent
                        'fix for "Other" in case of array.
                        If UpgradeSupport.OpusLang = 4 Then
                            cntr = 0
                            journal_jaw = JOURNAL1.Jaw.NoneJaw
                            Call SaveData(lngEndoID, cntr, journal_jaw)
                        ElseIf UpgradeSupport.OpusLang = 0 Then
                            cntr = 0
                            journal_jaw = JOURNAL1.Jaw.NoneJaw
                            Call SaveData(lngEndoID, cntr, journal_jaw)
                        Else
                            ' For languages other than 0 and 4, the jaw chosen in the combo
                            ' decides how many rows are saved. BothJaws is split into an upper row
                            ' with index 0 and a lower row with index 1.
                            Select Case Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboJaw, Me.cboJaw.SelectedIndex)
                                Case JOURNAL1.Jaw.NoneJaw, JOURNAL1.Jaw.OtherJaw
                                    cntr = 0
                                    journal_jaw = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboJaw, Me.cboJaw.SelectedIndex)
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                                Case JOURNAL1.Jaw.BothJaws
                                    cntr = 0
                                    journal_jaw = JOURNAL1.Jaw.UpperJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)

                                    cntr = 1
                                    journal_jaw = JOURNAL1.Jaw.LowerJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                                Case Else
                                    cntr = 0
                                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                            End Select
                        End If
                    Else
                        cntr = 0
                        journal_jaw = JOURNAL1.Jaw.NoneJaw
                        Call SaveData(lngEndoID, cntr, journal_jaw)
                    End If

                End If
            End If

            ' The customer is refreshed only when a patient or date update happened. The schedule
            ' views are refreshed on every save that reaches the end.
            If blnRefreshCustomer Then
                OpusGlobal.Instance().RefreshActiveCustomer(Me)
                Me.ActiveCustomerRefreshed = True
            End If

            OpusGlobal.Instance().DoRefreshSchedulerForms(Me)

            Exit Sub

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.Lagre")
            ' Both failure flags are set only on this path.
            DebiteringErr = True
            DoUnload = False
        End Try
    End Sub
#End Region

#Region "Aksepter ny behandlingsperiode"

    Private Sub SaveSeTVR2008StartTreatmentRecord(ByVal opusGlobalInstance As OpusGlobal, ByVal treatmentDate As Date, ByVal recordText As String)
        ' The start record uses the active employee, business, customer and user, and always
        ' passes 0 as the last argument.
        opusGlobalInstance.DentalWebService.TandenCreateSeTVR2008StartTreatmentRecord(opusGlobalInstance.ActiveEmployee.ELID, opusGlobalInstance.ActiveBusiness.BLID, opusGlobalInstance.ActiveCustomer.ActorID, opusGlobalInstance.ActiveUser.UserID, treatmentDate, recordText, 0)
    End Sub


#End Region

End Class
