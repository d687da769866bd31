' Code-behind for the journal form: it adjusts the marked tooth surfaces for certain treatment
' codes, deletes file items linked to the current journal row, widens combo box drop-downs and
' sets a colour on the grid rows marked in DV. It also auto-registers a baseline set of tooth rows
' for the patient and opens the treatment macro menu. Most methods read the current journal record
' through objJr.rs, the patient through GLBPID and objPas, and the database through sqlExecute and
' the sqlGet helpers. CreateTeeth also sets _StatusButtonForPatient. TreatmentMakroSelected fills
' _macroCodes and ctxMacro before showing the menu.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Delegates
Imports OPUS.BusinessLogic.Enums
Imports OPUS.Data.Main
Imports OPUS.General
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.UI
Imports OPUS.UI.Components
Imports OPUS.UI.General

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region " Variables "
#End Region

    ''' <summary>
    ''' Button that OpenJournalInPlanningMode checks and passes to the shared toolbar click handler.
    ''' </summary>
    Private WithEvents PlannedButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Sets flags for each marked surface by SurfaceType range. After each surface it tests whether
    ''' okode matches a flag seen so far; on a match it overwrites every marked surface and returns.
    ''' Example: marked types 512 then 2048 with okode 26300. The first surface sets only the root
    ''' flag, so nothing happens. The second sets the surface flag, so all surfaces become 1023.
    ''' </summary>
    Private Sub MarkRootOrSurface(ByVal okode As Integer)
        Dim b_IsRootMarked As Boolean = False
        Dim b_IsSurfaceMarked As Boolean = False
        Dim b_IsTreatmentMarked As Boolean = False
        Dim markedCollection As SurfaceCollection2 = JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection

        'Get which teeth type has been marked
        If markedCollection.Count > 0 Then
            ' The flags build up across the loop, so a later surface can trigger an overwrite
            ' based on an earlier surface's flag. A SurfaceType of exactly 1024 sets no flag.
            For Each surface As ToothSurface In markedCollection
                'Check if root is marked
                If surface.SurfaceType > 1024 And surface.SurfaceType < 16384 Then
                    b_IsSurfaceMarked = True
                ElseIf surface.SurfaceType >= 16384 Then
                    b_IsTreatmentMarked = True
                ElseIf surface.SurfaceType < 1024 Then
                    b_IsRootMarked = True
                End If

                'If Tann, set the entire tooth
                If (okode = 29400 Or okode = 28300) And b_IsRootMarked Then
                    For Each marked As ToothSurface In JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection
                        marked.SurfaceType = CType(245760, SurfaceTypes)
                    Next
                    Return
                End If

                'If treatment, set the entire surface
                If (okode = 26300 Or okode = 26600 Or okode = 26400) And (b_IsSurfaceMarked Or b_IsTreatmentMarked) Then
                    For Each marked As ToothSurface In JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection
                        marked.SurfaceType = CType(1023, SurfaceTypes)
                    Next
                    Return
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Both statements run as one batch, and the order matters. The FileItem delete finds its rows
    ''' through the link table, so removing the link rows first would leave the file items behind.
    ''' </summary>
    Private Sub DeleteFileItems()
        Dim strSQL As String = "DELETE FROM FileItem WHERE FileItemGuid IN " _
                               & "(SELECT FileGuid FROM lnkDentalRecordFileItem WHERE Journal_ID = " & objJr.rs.Fields("ID").Value & "); " _
                               & "DELETE FROM lnkDentalRecordFileItem WHERE Journal_ID = " & objJr.rs.Fields("ID").Value & ";"
        sqlExecute(strSQL, 0, True)
    End Sub



    ''' <summary>
    ''' Only ever widens the drop-down: it starts from the current DropDownWidth and keeps the
    ''' largest measured item text. Each item must be a VB6 ListBoxItem, or the cast fails.
    ''' </summary>
    Private Sub FindWidthForDropDown(ByVal comboBox As ComboBox)
        Dim g As Graphics = comboBox.CreateGraphics()
        Dim dropdownWidth As Integer = comboBox.DropDownWidth
        Dim itemWidth As Integer
        Dim itemText As String

        For i As Integer = 0 To comboBox.Items.Count - 1
            itemText = CType(comboBox.Items.Item(i), Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemString
            ' MeasureString returns a Single; with Option Strict Off it is implicitly rounded to
            ' Integer here.
            itemWidth = g.MeasureString(itemText, comboBox.Font).Width

            If itemWidth > dropdownWidth Then
                dropdownWidth = itemWidth
            End If
        Next

        comboBox.DropDownWidth = dropdownWidth
        g.Dispose()
    End Sub




    Private Sub StatusColorRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorRed.Click
        SetColor(eColor.Red)
    End Sub

    Private Sub StatusColorGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorGreen.Click
        SetColor(eColor.Green)
    End Sub

    Private Sub StatusColorBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorBlue.Click
        SetColor(eColor.Blue)
    End Sub

    Private Sub StatusColorNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorNone.Click
        SetColor(eColor.None)

    End Sub

    ''' <summary>
    ''' Collects the ID of every DV row whose Tag is True into a comma-separated list, then updates
    ''' their Color in one statement. Example: marked rows with IDs 12 and 40 give "12, 40", so Red
    ''' runs UPDATE ... IN(12, 40) with Color = 1.
    ''' </summary>
    Private Sub SetColor(ByVal c As eColor)
        Dim i As Integer
        Dim id As Integer
        Dim liste As String = ""
        Dim nMarkerte As Boolean = False

        For i = 0 To DV.Rows.Count - 1
            If DV.Rows(i).Tag = True Then
                nMarkerte = True
                ' Val returns 0 for a non-numeric cell, so such a row adds ID 0 to the list.
                id = Val(DV.Rows(i).Cells(JOURNAL1.SSCol.ID).Value)
                If Len(liste) = 0 Then
                    liste = id.ToString
                Else
                    liste = liste & ", " & id
                End If
            End If
        Next
        ' Leaving when nothing is marked keeps the IN() list from being empty, which would make
        ' the SQL invalid.
        If nMarkerte = False Then Exit Sub

        Select Case c
            Case eColor.Red
                sqlExecute("UPDATE Journal SET Color = 1 WHERE Journal.ID IN(" & liste & ")", 0, True)
            Case eColor.Green
                sqlExecute("UPDATE Journal SET Color = 2 WHERE Journal.ID IN(" & liste & ")", 0, True)
            Case eColor.Blue
                sqlExecute("UPDATE Journal SET Color = 3 WHERE Journal.ID IN(" & liste & ")", 0, True)
            ' None clears the column to NULL, while the other choices store 1, 2 or 3.
            Case eColor.None
                sqlExecute("UPDATE Journal SET Color = NULL WHERE Journal.ID IN(" & liste & ")", 0, True)
        End Select
    End Sub

    ''' <summary>
    ''' Prints using the RefTBID of the current journal record, with split periods turned off.
    ''' </summary>
    Private Sub mnuVisKjOrtBehAvtale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisKjOrtBehAvtale.Click
        Dim lngRefTBID As Long = objJr.rs.Fields("RefTBID").Value
        Dim blnSplittedPeriods As Boolean = False

        PrintBehAvtale(lngRefTBID, blnSplittedPeriods, "", "", True, False)
    End Sub


    ''' <summary>
    ''' The button is checked before the handler is called, so the handler sees the planning button
    ''' as active; no event args are passed.
    ''' </summary>
    Friend Sub OpenJournalInPlanningMode()
        PlannedButton.Checked = True
        ToolStripButton1To4_Clicked(PlannedButton, Nothing)
    End Sub

    ''' <summary>
    ''' Macros are offered only in Maintenance or Planning display mode.
    ''' </summary>
    Private Function InCorrectDisplayModeForMacro(ByVal mode As DisplayMode) As Boolean
        Return mode = DisplayMode.Maintenance Or mode = DisplayMode.Planning
    End Function

    ''' <summary>
    ''' Returns True unless it inserted tooth rows, in which case it returns False. It does nothing
    ''' when objPas.Code1 is negative.
    ''' </summary>
    Private Function CreateTeeth() As Boolean
        Dim ST As SnomedCTStat
        Dim id As Integer
        Dim rsStat As Jr
        Dim i As Short

        CreateTeeth = True

        If objPas.Code1 >= 0 Then
            Dim b_SkjultFinnes As Boolean = False
            Dim b_SkjultFinnesIkkeForAlle As Boolean = False
            Dim tenner(3) As Boolean

            rsStat = New Jr
            If rsStat.rs.ActiveConnection Is Nothing Then rsStat.rs.ActiveConnection = AdoCon
            ' Opens every Journal row of the current patient.
            rsStat.rs.Open("Journal where PID = " & GLBPID, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

            If rsStat.rs.EOF = False Then
                ' Because of how the Or is grouped, any row with code 10200 or 10100 takes the
                ' first branch whatever its Skjult value. Those rows clear the slot for tooth 18,
                ' 28, 38 or 48, and all other rows set it. A later row for the same tooth
                ' overwrites an earlier one, and slots start as False.
                While Not rsStat.rs.EOF
                    'Hvis begge tekniker skjult ja er finnes
                    If BNum(rsStat.rs.Fields("Kode").Value) = 10200 Or BNum(rsStat.rs.Fields("Kode").Value) = 10100 Or _
                        (BNum(rsStat.rs.Fields("Kode").Value) = 10200 Or BNum(rsStat.rs.Fields("Kode").Value) = 10100) And BNum(rsStat.rs.Fields("Skjult").Value) = 1 Then
                        b_SkjultFinnes = True
                        Select Case BNum(rsStat.rs.Fields("Tann").Value)
                            Case 18
                                tenner(0) = False
                            Case 28
                                tenner(1) = False
                            Case 38
                                tenner(2) = False
                            Case 48
                                tenner(3) = False
                        End Select
                    Else
                        b_SkjultFinnesIkkeForAlle = True
                        Select Case BNum(rsStat.rs.Fields("Tann").Value)
                            Case 18
                                tenner(0) = True
                            Case 28
                                tenner(1) = True
                            Case 38
                                tenner(2) = True
                            Case 48
                                tenner(3) = True
                        End Select
                    End If
                    rsStat.rs.MoveNext()
                End While
                ' Rewinds so that RecordCount and the later close work on a positioned recordset.
                rsStat.rs.MoveFirst()

                ' The button flag is True only when every row has code 10100 or 10200. With no
                ' rows at all, the Else below also sets it True.
                If b_SkjultFinnes = True And b_SkjultFinnesIkkeForAlle = False Then
                    _StatusButtonForPatient = True
                ElseIf b_SkjultFinnes = True And b_SkjultFinnesIkkeForAlle = True Then
                    _StatusButtonForPatient = False
                ElseIf b_SkjultFinnes = False And b_SkjultFinnesIkkeForAlle = True Then
                    _StatusButtonForPatient = False
                End If
            Else
                _StatusButtonForPatient = True
            End If


            ' Auto-registration runs only when KjOrt is False and Utg1 is 2, 5 or 6. It then
            ' requires that no 10100 or 10200 row exists yet.
            If (objPas.KjOrt = False) AndAlso (objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2) Then
                Dim autoAdding As Boolean = Convert.ToBoolean(_recordSettings.Item(RecordSettings.AutoAddStockCoveredTeeth).Value.ToString)

                'Hvis ingen tenner finnes
                If b_SkjultFinnes = False Then
                    Dim minDate As Date
                    If b_SkjultFinnesIkkeForAlle = True Then
                        minDate = IkkeNullDato(ModODBC.sqlGet("SELECT Top 1 Dato FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato", True, Nothing))
                        If minDate = #12:00:00 AM# Then
                            minDate = Now
                        Else
                            ' When the patient has other entries, the new rows are dated 60
                            ' seconds before the earliest Dato. Example: an earliest entry at
                            ' 10:00:00 gives 09:59:00. A zero date falls back to Now.
                            minDate = DateAdd(DateInterval.Second, -60, minDate)
                        End If
                    Else
                        minDate = Now
                    End If

                    Dim dateOfBirth As Date = CType(OpusGlobal.Instance().ActiveCustomer, MainActor).BirthDate
                    ' DateDiff by Year counts year-number changes rather than full years, so a
                    ' birthday later this year is already counted.
                    If DateDiff(DateInterval.Year, dateOfBirth, Today, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) < 13 Then 'Set milk teeth
                        Dim msgamelketenner As String = ""
                        If rsStat.rs.RecordCount = 0 Then
                            msgamelketenner = LoadResString("strAutomaticRegistrationOfMilkTeeth") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth2")
                        Else
                            msgamelketenner = LoadResString("strAutomaticRegistrationOfMilkTeeth3") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth4") & vbNewLine & LoadResString("strAutomaticRegistrationOfMilkTeeth2")
                        End If

                        ' The AutoAddStockCoveredTeeth setting skips the question; otherwise the
                        ' user must answer Yes.
                        If Not autoAdding Then
                            autoAdding = UserMessage.ShowQuestion(msgamelketenner) = Windows.Forms.DialogResult.Yes
                        End If

                        If autoAdding Then
                            ST = New SnomedCTStat(AdoCon)
                            ' At 15, 25 and 35 the counter jumps by 5 before Next adds 1. Example:
                            ' 15 becomes 20, then 21. This inserts teeth 11-15, 21-25, 31-35 and
                            ' 41-45, 20 rows of code 10200, each followed by a statistics update
                            ' on its new ID.
                            For i = 11 To 45
                                id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10200 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, " & i & ", '[a] " & LoadResString(328) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                ST.Snomed_UpdateStatFromID(id, False, False)
                                If i = 15 Or i = 25 Or i = 35 Then i = i + 5
                            Next

                            ' The recordset is closed here because Exit Function skips the close
                            ' at the end.
                            CreateTeeth = False
                            rsStat.rs.Close()
                            Exit Function
                        End If
                    Else 'Set permanent teeth
                        Dim msguttannsett As String = ""

                        If rsStat.rs.RecordCount = 0 Then
                            msguttannsett = LoadResString("strAutomaticRegistrationOfPermanentTeeth") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth2")
                        Else
                            msguttannsett = LoadResString("strAutomaticRegistrationOfPermanentTeeth3") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth4") & vbNewLine & LoadResString("strAutomaticRegistrationOfPermanentTeeth2")
                        End If

                        ' The question is asked only when RegMerged is DBNull, so a merged
                        ' customer without the auto-add setting gets no rows.
                        If Not autoAdding AndAlso IsDBNull(CType(_opusGlobal.ActiveCustomer, Actor).drActor.Item("RegMerged")) Then
                            autoAdding = UserMessage.ShowQuestion(msguttannsett) = Windows.Forms.DialogResult.Yes
                        End If

                        If autoAdding Then
                            ST = New SnomedCTStat(AdoCon)
                            ' First adds code 10100 for each of teeth 18, 28, 38 and 48 whose slot
                            ' was left True by the scan above.
                            For i = 0 To 3
                                If tenner(i) = True Then
                                    Select Case i
                                        Case 0
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 18, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 1
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 28, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 2
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 38, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                        Case 3
                                            id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, 48, '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                    End Select

                                    ST.Snomed_UpdateStatFromID(id, False, False)
                                End If
                            Next

                            ST = New SnomedCTStat(AdoCon)
                            ' The jump at 17, 27 and 37 skips to the next quadrant: 17 becomes 20,
                            ' then 21. This inserts teeth 11-17, 21-27, 31-37 and 41-47, 28 rows
                            ' of code 10100.
                            For i = 11 To 47
                                id = sqlGetNumber2("INSERT INTO Journal (Kode, BID, RID, User_ID, CodeX, Tann, Tekst, Status, PID, Dato, RefTBID) VALUES (" & 10100 & ", " & pubWID & ", " & pubCID & ", " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", 1, " & i & ", '[a] " & LoadResString(329) & " " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(Today, "Short date") & "', 'D', " & GLBPID & ", " & JrsqlDato(minDate) & ", 0)")
                                ST.Snomed_UpdateStatFromID(id, False, False)
                                If i = 17 Or i = 27 Or i = 37 Then i = i + 3
                            Next

                            CreateTeeth = False
                        End If
                    End If

                End If
            End If
            ' Reached on every path through this block except the milk-teeth insert, which closes
            ' and exits above.
            rsStat.rs.Close()
        End If
    End Function

    ''' <summary>
    ''' The array carries the treatment group in e(0) and the display mode in e(2). The menu is
    ''' built only in a macro-capable mode.
    ''' </summary>
    Friend Sub TreatmentMakroSelected(ByVal sender As Object, ByVal e As Integer()) Handles JournalStatus1.TreatmentMakroSelected
        If InCorrectDisplayModeForMacro(CType(e(2), DisplayMode)) = False Then
            Return
        End If

        Dim macroController As MacroController = New MacroController
        ' The array is kept in _macroCodes so it is still available after this handler returns.
        _macroCodes = e

        ' Setting 8001 for the Present list type should hold the treatment list GUID. An
        ' unparsable or empty value leaves Guid.Empty, which shows a warning instead of a menu.
        Dim macroId As String = OpusGlobal.Instance().Setting.GetSetting(8001, CInt(TreatmentListTypeEnum.Present)).ToString()
        Dim guidMacroID As Guid = Guid.Empty
        Guid.TryParse(macroId, guidMacroID)

        If guidMacroID = Guid.Empty Then
            UserMessage.ShowWarning(BusinessLogic.Properties.Resources.MacroController_NoTreatmentListSelected)
            Return
        End If

        ctxMacro = macroController.GetContextMenu(guidMacroID, CType(_macroCodes(0), BusinessLogic.Enums.TreatmentGroupEnum), AddressOf macroMenu_Click)
        ' The screen cursor position is converted to form coordinates, so the menu opens where the
        ' user clicked.
        ctxMacro.Show(Me, PointToClient(New Drawing.Point(Windows.Forms.Control.MousePosition.X, Windows.Forms.Control.MousePosition.Y)))

    End Sub
End Class
