' Derives and saves the patient risk assessments shown on the form. SetKariesRisk suggests a level
' from the patient's age and two counts typed on the form. The Set* lookup functions go the other
' way and read back the newest journal entry of one risk code on or before a date.
' SetRiskOffentlig and SetLastSubscriptionRisk compare each risk combo with the value it had when
' the form loaded, and append a journal row for each change so the lookups later find the new
' value. The MouseDown handlers keep FerdigChk and IkkeMøttChk from being checked together.
Imports OPUS.Common
Imports OPUS.Common.Method
Imports OPUS.UI.General
Imports OPUS.UI.General.LogProvider
Imports OPUS.Main
Imports OPUS.Kassa
Imports OPUS.[Global]

Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns a suggested level as "1", "2" or "3", or an empty string when the age is outside 3
    ''' to 19 or no birth date is set. Within each age band, intPC is graded from the count in DFTL
    ''' and intLC from the count in AproxL, and the higher grade wins. Example: at age 12, DFTL 2
    ''' and AproxL 3 give intPC 2 and intLC 3, so the result is "3".
    ''' </summary>
    Private Function SetKariesRisk() As String
        ' With errors resumed, a non-numeric text box leaves its count at zero and the calculation
        ' goes on, so that count is graded as the lowest.
        On Error Resume Next

        Dim strCaries As String = ""
        Dim intCariesPark As Integer = DFTL.Text
        Dim intDiffAntTannOgUtfyllt As Integer = AproxL.Text

        Dim intCariesExp As Short
        Dim intPC As Short
        Dim intLC As Short

        Dim IkkeBesluttet As Boolean

        ' Age is only the difference of calendar years, so a birthday still to come this year is
        ' counted anyway. With no birth date, intCariesExp stays 0 and falls to the undecided
        ' case.
        If objPas.PasFDato > Date.MinValue Then intCariesExp = Year(Today) - Year(objPas.PasFDato)

        Select Case intCariesExp
            ' This band sets only intPC and leaves intLC at 0, so the comparison below always
            ' returns intPC for these ages.
            Case 3 To 10
                Select Case intCariesPark
                    Case 0
                        intPC = 1
                    Case 1
                        intPC = 2
                    Case Else
                        intPC = 3
                End Select

            ' Each older band raises the intPC thresholds for the same count. A count of 3 gives
            ' grade 3 at age 10, grade 2 at 12, grade 2 at 15 and grade 1 at 18.
            Case 11 To 13
                Select Case intCariesPark
                    Case 0 To 1
                        intPC = 1
                    Case 2 To 3
                        intPC = 2
                    Case Else
                        intPC = 3
                End Select

                Select Case intDiffAntTannOgUtfyllt
                    Case 0
                        intLC = 1
                    Case 1 To 2
                        intLC = 2
                    Case Else
                        intLC = 3
                End Select

            Case 14 To 16
                Select Case intCariesPark
                    Case 0 To 2
                        intPC = 1
                    Case 3 To 5
                        intPC = 2
                    Case Else
                        intPC = 3
                End Select

                Select Case intDiffAntTannOgUtfyllt
                    Case 0
                        intLC = 1
                    Case 1 To 2
                        intLC = 2
                    Case Else
                        intLC = 3
                End Select

            ' Only this band grades a difference of 1 as grade 1; the two younger bands grade it
            ' 2.
            Case 17 To 19
                Select Case intCariesPark
                    Case 0 To 3
                        intPC = 1
                    Case 4 To 7
                        intPC = 2
                    Case Else
                        intPC = 3
                End Select

                Select Case intDiffAntTannOgUtfyllt
                    Case 0 To 1
                        intLC = 1
                    Case 2 To 3
                        intLC = 2
                    Case Else
                        intLC = 3
                End Select

            Case Else
                IkkeBesluttet = True

        End Select

        ' On a tie, intPC is taken, which gives the same number either way.
        If Not IkkeBesluttet Then

            If intPC >= intLC Then
                strCaries = CStr(intPC)
            Else
                strCaries = CStr(intLC)
            End If

        End If

        SetKariesRisk = strCaries

    End Function

    ''' <summary>
    ''' Returns the value from the newest journal row with code 4310 for PID dated before Dato plus
    ''' one day, or -1 when there is no such row. Code 4310 is what SetRiskOffentlig writes when
    ''' cboCaries changes.
    ''' </summary>
    Private Function SetCaries(ByRef PID As Object, ByRef Dato As Date) As Short
        Dim SQ_Marg As String
        Dim Rs As ADODB.Recordset

        Rs = New ADODB.Recordset

        '***NYTT 07-06-2006
        SQ_Marg = "SELECT CodeY, CodeX FROM Journal WHERE PID = " & PID & " AND Kode = 4310 AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Dato), False, "") & " ORDER BY Dato"
        ' A static cursor lets MoveLast jump to the last row, and ordering by Dato makes that row
        ' the newest one.
        Rs.Open(SQ_Marg, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then
            Rs.MoveLast()
            ' In the capitation booking mode, CodeX holds the raw combo index written by
            ' SetRiskOffentlig, so CodeX is returned. In every other mode that index is in CodeY.
            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then
                SetCaries = IkkeNullTall((Rs.Fields("CodeX").Value))
            Else
                SetCaries = IkkeNullTall((Rs.Fields("CodeY").Value))
            End If
        Else
            SetCaries = -1
        End If
        Rs.Close()
        Rs = Nothing
    End Function


    ''' <summary>
    ''' Counts the separate calendar days, from fromDate through toDate plus one day exclusive, on
    ''' which journal code 25000 with CodeX 1 was recorded for GLBPID rather than for a passed-in
    ''' patient. Converting Dato to date makes several entries on one day count once. Example: two
    ''' entries on one day and one on another give 2.
    ''' </summary>
    Private Function GetFluorineCoatingTreatment(ByVal fromDate As Date, ByVal toDate As Date) As Short
        Dim SqlSet As String
        Dim SqlRes As ADODB.Recordset
        SqlRes = New ADODB.Recordset

        SqlSet = "SELECT COUNT(DISTINCT CONVERT(date, Dato)) AS Antal FROM Journal WHERE PID = " & GLBPID & " AND Kode = " & 25000 & " AND CodeX = 1 AND Dato >= " & sqlDato(fromDate, False, "") & " AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, toDate), False, "")
        SqlRes.Open(SqlSet, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not SqlRes.EOF Then
            GetFluorineCoatingTreatment = IkkeNullTall(SqlRes.Fields("Antal").Value)
        Else
            GetFluorineCoatingTreatment = 0
        End If

        SqlRes.Close()
        SqlRes = Nothing
    End Function

    ''' <summary>
    ''' Same lookup as SetCaries, here for code 4320, which SetRiskOffentlig writes for
    ''' cboParodontitis. It uses the same mode-dependent choice of CodeX or CodeY and also returns
    ''' -1 when no row exists.
    ''' </summary>
    Private Function SetParodontitis(ByRef PID As Object, ByRef Dato As Date) As Short
        Dim SQ_Marg As String
        Dim Rs As ADODB.Recordset

        Rs = New ADODB.Recordset

        '***NYTT 07-06-2006
        SQ_Marg = "SELECT CodeY, CodeX FROM Journal WHERE PID = " & PID & " AND Kode = 4320 AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Dato), False, "") & " ORDER BY Dato"
        Rs.Open(SQ_Marg, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then
            Rs.MoveLast()
            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then
                SetParodontitis = IkkeNullTall((Rs.Fields("CodeX").Value))
            Else
                SetParodontitis = IkkeNullTall((Rs.Fields("CodeY").Value))
            End If
        Else
            SetParodontitis = -1
        End If
        Rs.Close()
        Rs = Nothing

    End Function

    ''' <summary>
    ''' Reads code 4330 the way SetCaries reads its code, but always from CodeY, because
    ''' SetRiskOffentlig writes this code's index only to CodeY.
    ''' </summary>
    Private Function SetTechnical(ByRef PID As Object, ByRef Dato As Date) As Short
        Dim SQ_Marg As String
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset

        '***NYTT 07-06-2006
        SQ_Marg = "SELECT CodeY FROM Journal WHERE PID = " & PID & " AND Kode = 4330 AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Dato), False, "") & " ORDER BY Dato"
        Rs.Open(SQ_Marg, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then
            Rs.MoveLast()
            SetTechnical = IkkeNullTall((Rs.Fields("CodeY").Value))
        Else
            SetTechnical = -1
        End If
        Rs.Close()
        Rs = Nothing

    End Function

    ''' <summary>
    ''' Code 4340 counterpart of SetTechnical, matching the rows SetRiskOffentlig writes for
    ''' cboGeneral.
    ''' </summary>
    Private Function SetGeneral(ByRef PID As Object, ByRef Dato As Date) As Short
        Dim SQ_Marg As String
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset

        '***NYTT 07-06-2006
        SQ_Marg = "SELECT CodeY FROM Journal WHERE PID = " & PID & " AND Kode = 4340 AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Dato), False, "") & " ORDER BY Dato"
        Rs.Open(SQ_Marg, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then
            Rs.MoveLast()
            SetGeneral = IkkeNullTall((Rs.Fields("CodeY").Value))
        Else
            SetGeneral = -1
        End If
        Rs.Close()
        Rs = Nothing

    End Function

    ''' <summary>
    ''' Code 4350 lookup. When there is no matching row it falls back to the patient's stored
    ''' LastSubscriptionRisk instead of returning -1.
    ''' </summary>
    Private Function SetAboRisk(ByRef PID As Object, ByRef Dato As Date) As Short
        Dim SQ_Marg As String
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset

        '***NYTT 07-06-2006
        SQ_Marg = "SELECT CodeY FROM Journal WHERE PID = " & PID & " AND Kode = 4350 AND Dato < " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Dato), False, "") & " ORDER BY Dato"
        Rs.Open(SQ_Marg, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then
            Rs.MoveLast()
            SetAboRisk = IkkeNullTall((Rs.Fields("CodeY").Value))
        Else
            SetAboRisk = objPas.LastSubscriptionRisk
        End If
        Rs.Close()
        Rs = Nothing

    End Function

    ''' <summary>
    ''' Appends a code 4350 journal row only when an item is selected and it differs from
    ''' OrgLastSubscriptionRisk, the value the form started with. SetAboRisk reads the newest such
    ''' row back. Unlike SetRiskOffentlig, this does not update objPas.
    ''' </summary>
    Private Sub SetLastSubscriptionRisk()
        If (cboAbRisk.SelectedItem <> Nothing) And (cboAbRisk.SelectedItem <> OrgLastSubscriptionRisk) Then
            objJr.rs.AddNew()
            objJr.rs("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            objJr.rs("BID").Value = pubWID
            objJr.rs("RID").Value = pubCID
            ' Lookups sort by Dato and take the last row, so stamping Now makes this row the one
            ' found for today or any later date.
            objJr.rs("Dato").Value = Now
            objJr.rs("kode").Value = CShort(4350)
            objJr.rs("CodeY").Value = cboAbRisk.SelectedItem
            objJr.rs("Tekst").Value = "Ändrat Abo. risk. till " & cboAbRisk.SelectedItem.ToString()
            objJr.rs("Status").Value = "U"
            objJr.rs("PID").Value = GLBPID
            objJr.rs("Fakturert").Value = True
            objJr.rs.Update()
        End If

    End Sub

    ''' <summary>
    ''' For each of the four combos whose index differs from its value at load (OrgCaries,
    ''' OrgParodontitis and so on), appends one journal row with the matching code and then stores
    ''' the index on objPas. Combos that did not change write nothing. Each journal row is saved
    ''' before the patient value is updated.
    ''' </summary>
    Private Sub SetRiskOffentlig()
        Dim intState As Integer
        Dim intParoState As Integer

        If cboCaries.SelectedIndex <> OrgCaries Then
            objJr.rs.AddNew()
            objJr.rs("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            objJr.rs("BID").Value = pubWID
            objJr.rs("RID").Value = pubCID
            objJr.rs("Dato").Value = Now
            objJr.rs("kode").Value = 4310

            ' In the capitation booking mode, indices 5 to 8 are folded onto states 1 to 4 and
            ' indices 0 to 4 are kept as they are. CodeX keeps the raw index and CodeY the folded
            ' state. Example: index 6 stores CodeX 6 and CodeY 2, the text ends in 2, and
            ' SetCaries later returns 6 from CodeX.
            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then

                If (cboCaries.SelectedIndex > 4) Then
                    Select Case cboCaries.SelectedIndex
                        Case 5
                            intState = 1
                        Case 6
                            intState = 2
                        Case 7
                            intState = 3
                        Case 8
                            intState = 4
                    End Select

                Else
                    intState = cboCaries.SelectedIndex

                End If

                ' InsuranceSystem is set only in this mode; other modes do not write it.
                objJr.rs("InsuranceSystem").Value = 1
                objJr.rs("CodeX").Value = CShort(cboCaries.SelectedIndex)
                objJr.rs("CodeY").Value = intState

            Else
                objJr.rs("CodeY").Value = CShort(cboCaries.SelectedIndex)

            End If

            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then
                ' The journal text shows the folded state in this mode and the raw index in
                ' others, so the same index can read differently depending on the mode.
                objJr.rs("Tekst").Value = LoadResString(986) & " " & CStr(intState)
            Else
                objJr.rs("Tekst").Value = LoadResString(986) & " " & CStr(CShort(cboCaries.SelectedIndex))
            End If
            objJr.rs("Status").Value = "U"
            objJr.rs("PID").Value = GLBPID
            objJr.rs("Fakturert").Value = True
            objJr.rs.Update()

            ' objPas keeps the raw index, not the folded state, in every mode.
            objPas.LastCariesRisk = CShort(cboCaries.SelectedIndex)
            objPas.UpdateLastCariesRisk(objPas.LastCariesRisk)
        End If

        If cboParodontitis.SelectedIndex <> OrgParodontitis Then
            objJr.rs.AddNew()
            objJr.rs("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            objJr.rs("BID").Value = pubWID
            objJr.rs("RID").Value = pubCID
            objJr.rs("Dato").Value = Now
            objJr.rs("kode").Value = 4320

            ' Same folding as for caries, with resource 987 used for the text.
            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then
                If (cboParodontitis.SelectedIndex > 4) Then
                    Select Case cboParodontitis.SelectedIndex
                        Case 5
                            intParoState = 1
                        Case 6
                            intParoState = 2
                        Case 7
                            intParoState = 3
                        Case 8
                            intParoState = 4
                    End Select
                Else
                    intParoState = cboParodontitis.SelectedIndex
                End If

                objJr.rs("InsuranceSystem").Value = 1
                objJr.rs("CodeX").Value = CShort(cboParodontitis.SelectedIndex)
                objJr.rs("CodeY").Value = intParoState
            Else
                objJr.rs("CodeY").Value = CShort(cboParodontitis.SelectedIndex)
            End If

            If OpusGlobal.Instance().App.EconomyType = EconomyType.CapitationWithManualFee And OpusGlobal.Instance().App.MajorType = MajorApplicationType.BookingSoftware Then
                objJr.rs("Tekst").Value = LoadResString(987) & " " & CStr(intParoState)
            Else
                objJr.rs("Tekst").Value = LoadResString(987) & " " & CStr(CShort(cboParodontitis.SelectedIndex))
            End If
            objJr.rs("Status").Value = "U"
            objJr.rs("PID").Value = GLBPID
            objJr.rs("Fakturert").Value = True
            objJr.rs.Update()

            objPas.LastParodontitisRisk = CShort(cboParodontitis.SelectedIndex)
            objPas.UpdateLastParodontitisRisk(objPas.LastParodontitisRisk)
        End If

        ' Technical and general risk have no mode-dependent folding: the raw index goes to CodeY
        ' and into the text.
        If cboTechnical.SelectedIndex <> OrgTechnical Then
            objJr.rs.AddNew()
            objJr.rs("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            objJr.rs("BID").Value = pubWID
            objJr.rs("RID").Value = pubCID
            objJr.rs("Dato").Value = Now
            objJr.rs("kode").Value = 4330
            objJr.rs("CodeY").Value = CShort(cboTechnical.SelectedIndex)
            objJr.rs("Tekst").Value = LoadResString(988) & " " & CStr(CShort(cboTechnical.SelectedIndex))
            objJr.rs("Status").Value = "U"
            objJr.rs("PID").Value = GLBPID
            objJr.rs("Fakturert").Value = True
            objJr.rs.Update()

            objPas.LastTechnicalRisk = CShort(cboTechnical.SelectedIndex)
            objPas.UpdateLastTechnicalRisk(objPas.LastTechnicalRisk)
        End If


        If cboGeneral.SelectedIndex <> OrgGeneral Then
            objJr.rs.AddNew()
            objJr.rs("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID
            objJr.rs("BID").Value = pubWID
            objJr.rs("RID").Value = pubCID
            objJr.rs("Dato").Value = Now
            objJr.rs("kode").Value = 4340
            objJr.rs("CodeY").Value = CShort(cboGeneral.SelectedIndex)
            objJr.rs("Tekst").Value = LoadResString(989) & " " & CStr(CShort(cboGeneral.SelectedIndex))
            objJr.rs("Status").Value = "U"
            objJr.rs("PID").Value = GLBPID
            objJr.rs("Fakturert").Value = True
            objJr.rs.Update()

            objPas.LastGeneralRisk = CShort(cboGeneral.SelectedIndex)
            objPas.UpdateLastGeneralRisk(objPas.LastGeneralRisk)
        End If

    End Sub


    ''' <summary>
    ''' MouseDown runs before the checkbox toggles, so Checked here is the state before the click,
    ''' and False means the user is about to check it. Checking is refused with a message while
    ''' NeitakkChk or IkkeMøttChk is checked.
    ''' </summary>
    Private Sub FerdigChk_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FerdigChk.MouseDown
        If (FerdigChk.Checked = False) And ((NeitakkChk.Checked = True) Or (IkkeMøttChk.Checked = True)) Then
            UserMessage.ShowInformation(LoadResString("THDPas_Ferdig_4"))
            FerdigChk.Checked = False
            Exit Sub
        End If
        ' A click on an already checked box shows messages 947 and 948 and sets Checked to True
        ' again.
        If FerdigChk.Checked Then
            UserMessage.ShowInformation(Me, LoadResString(947) & vbCrLf & LoadResString(948))
            FerdigChk.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors FerdigChk_MouseDown. Checking is refused while FerdigChk is checked; otherwise the
    ''' user must answer Yes before the box is set to checked.
    ''' </summary>
    Private Sub IkkeMøttChk_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles IkkeMøttChk.MouseDown
        If (IkkeMøttChk.Checked = False) And (FerdigChk.Checked = True) Then
            UserMessage.ShowInformation(LoadResString("THDPas_Ferdig_1") & vbCrLf & LoadResString("THDPas_Ferdig_3"))
            IkkeMøttChk.Checked = False
            Exit Sub
        End If
        If (IkkeMøttChk.Checked = False) And (FerdigChk.Checked = False) Then
            If UserMessage.ShowQuestion(LoadResString("THDPas_Tilsyn_1") & vbCrLf & LoadResString("THDPas_Tilsyn_2")) = DialogResult.Yes Then
                IkkeMøttChk.Checked = True
            Else
                IkkeMøttChk.Checked = False
            End If
            Exit Sub
        End If
        ' A click on an already checked box shows messages 949 and 948 and keeps the box checked.
        If IkkeMøttChk.Checked Then
            UserMessage.ShowInformation(Me, LoadResString(949) & vbCrLf & LoadResString(948))
            IkkeMøttChk.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Reloads the form through SettData only when GLBPID is positive; with no patient loaded, the
    ''' change is ignored.
    ''' </summary>
    Private Sub ActorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If GLBPID > 0 Then
            Call SettData()
        End If
    End Sub

End Class
