' Sets up a C1 TrueDBGrid of per-patient tooth-health figures, builds a SQL filter fragment for
' health groups, matches birth dates against fixed age cohorts, and manages the municipality and
' school list boxes that narrow a selection. The GridColumns enum fixes each column's index, so
' TranslateGrid and whatever fills the grid must share that column order. TranslateGrid takes
' counts by reference and reads the form-level THStatBas values for the footers. The form's
' checkboxes and OpusLang decide which columns are visible. The IDs currently in the municipality
' list are handed to the school picker, and each list's remove button is enabled only while that
' list holds items.
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.Coordinators
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.[Global]

Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

#Region "Fields"

    ''' <summary>
    ''' Each member after ColClinicID counts up from 0 and is used directly as a grid column index.
    ''' For example, ColDMFT is 23 and ColAge is 42. Inserting or reordering a member therefore
    ''' shifts every later column, and the grid's bound columns must be shifted to match.
    ''' </summary>
    Private Enum GridColumns
        ColClinicID = 0
        ColPasID
        ColCode1
        ColPersNr
        ColENavn
        ColFNavn
        ColNeiTakk
        ColIkkeMott
        ColUS
        ColFerdig
        ColRecDato
        ColStatus
        ColCPITN
        ColOI
        ColTobakk
        ColRisiko
        ColImplantat
        ColBSI
        ColNT
        ColST
        ColDT
        ColMT
        ColFT
        ColDMFT
        ColD0
        ColD1
        ColD2
        ColD3
        ColD4
        ColD5
        ColD6
        ColDFSa
        ColD1D2a
        ColDS
        ColMS
        ColFS
        ColDMFS
        ColFSa
        ColDSa
        ColCode1_Hoyre
        ColDFS
        ColDFT
        ColAge
    End Enum

#End Region

#Region "C1Grid"

    Private Sub TranslateChild2011Grids(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)

    End Sub
    ''' <summary>
    ''' Fills the footer row with totals, then sets each column's caption and width, then sets
    ''' visibility and split behaviour. Widths are multiples of MINCOLWIDTH, so ColPersNr at 2.6 is
    ''' 2.6 times a plain column. The count arguments are only read, even though they are passed by
    ''' reference.
    ''' </summary>
    Private Sub TranslateGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)
        Dim strCaption As String
        With grid
            ' The ColCode1 footer acts as the label for the totals row, so the counts line up to
            ' its right under their own columns.
            .Columns.Item(GridColumns.ColCode1).FooterText = LoadResString(35) + ":"
            .Columns.Item(GridColumns.ColPersNr).FooterText = CStr(Patients)
            .Columns.Item(GridColumns.ColUS).FooterText = CStr(Treated)
            .Columns.Item(GridColumns.ColFerdig).FooterText = CStr(TreatedReady)
            .Columns.Item(GridColumns.ColNeiTakk).FooterText = CStr(NoThanks)
            .Columns.Item(GridColumns.ColIkkeMott).FooterText = CStr(NotShowedUp)

            .Columns.Item(GridColumns.ColBSI).FooterText = THStatBas.BSI
            ' The NT footer is THStatBas.DT + MT + FT + ST. The DMFT footer a few lines down uses
            ' the same expression without ST.
            .Columns.Item(GridColumns.ColNT).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns.Item(GridColumns.ColST).FooterText = THStatBas.ST
            .Columns.Item(GridColumns.ColDT).FooterText = THStatBas.DT
            .Columns.Item(GridColumns.ColMT).FooterText = THStatBas.MT
            .Columns.Item(GridColumns.ColFT).FooterText = THStatBas.FT
            .Columns.Item(GridColumns.ColDMFT).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
            .Columns.Item(GridColumns.ColD0).FooterText = THStatBas.D0
            .Columns.Item(GridColumns.ColD1).FooterText = THStatBas.D1
            .Columns.Item(GridColumns.ColD2).FooterText = THStatBas.D2
            .Columns.Item(GridColumns.ColD3).FooterText = THStatBas.D3
            .Columns.Item(GridColumns.ColD4).FooterText = THStatBas.D4
            .Columns.Item(GridColumns.ColD5).FooterText = THStatBas.D5
            .Columns.Item(GridColumns.ColD6).FooterText = THStatBas.D6
            .Columns.Item(GridColumns.ColDFSa).FooterText = THStatBas.D_F_APROX
            .Columns.Item(GridColumns.ColD1D2a).FooterText = THStatBas.D1_D2_APROX

            .Columns.Item(GridColumns.ColDS).FooterText = THStatBas.DS
            .Columns.Item(GridColumns.ColMS).FooterText = THStatBas.MS
            .Columns.Item(GridColumns.ColFS).FooterText = THStatBas.FS
            .Columns.Item(GridColumns.ColDMFS).FooterText = THStatBas.DMFS
            .Columns.Item(GridColumns.ColFSa).FooterText = THStatBas.FSa
            .Columns.Item(GridColumns.ColDSa).FooterText = THStatBas.DSa


            ' RID and PID are set to width 0 and are hidden further down. They stay in the grid as
            ' row keys without taking screen space.
            .Columns.Item(GridColumns.ColClinicID).Caption = "RID"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColClinicID).Width = 0
            .Columns.Item(GridColumns.ColPasID).Caption = "PID"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColPasID).Width = 0
            .Columns.Item(GridColumns.ColCode1).Caption = LoadResString(4864)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColCode1).Width = MINCOLWIDTH * 1.3
            .Columns.Item(GridColumns.ColPersNr).Caption = LoadResString(4875)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColPersNr).Width = MINCOLWIDTH * 2.6
            .Columns.Item(GridColumns.ColENavn).Caption = LoadResString(4865)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColENavn).Width = MINCOLWIDTH * 2.8
            .Columns.Item(GridColumns.ColFNavn).Caption = LoadResString(4866)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFNavn).Width = MINCOLWIDTH * 2.8
            .Columns.Item(GridColumns.ColNeiTakk).Caption = LoadResString(4876)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColNeiTakk).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColIkkeMott).Caption = LoadResString(4877)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColIkkeMott).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColUS).Caption = LoadResString(4896)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColUS).Width = MINCOLWIDTH * 1.8
            .Columns.Item(GridColumns.ColFerdig).Caption = LoadResString(4878)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFerdig).Width = MINCOLWIDTH * 1.8
            .Columns.Item(GridColumns.ColRecDato).Caption = LoadResString(4869)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColRecDato).Width = MINCOLWIDTH * 1.8
            .Columns.Item(GridColumns.ColStatus).Caption = LoadResString(4881)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColStatus).Width = MINCOLWIDTH

            ' When OpusLang is 1, the CPITN column takes a different resource caption. The D4
            ' column below switches its caption the same way, so a language-specific label must be
            ' changed in both Select blocks.
            Select Case OpusLang
                Case 1
                    strCaption = LoadResString(4894)
                Case Else
                    strCaption = LoadResString(4746)
            End Select
            .Columns.Item(GridColumns.ColCPITN).Caption = strCaption

            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColCPITN).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColOI).Caption = LoadResString(4747)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColOI).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColTobakk).Caption = LoadResString(4732)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColTobakk).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColRisiko).Caption = LoadResString(4897)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColRisiko).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColImplantat).Caption = LoadResString(7203)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColImplantat).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColNT).Caption = LoadResString(4749)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColNT).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColST).Caption = LoadResString(4883)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColST).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColDT).Caption = LoadResString(4884)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDT).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColMT).Caption = LoadResString(4885)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColMT).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColFT).Caption = LoadResString(4886)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFT).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColDMFT).Caption = LoadResString(4887)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDMFT).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD0).Caption = LoadResString(4750)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD0).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD1).Caption = LoadResString(4751)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD1).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD2).Caption = LoadResString(4752)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD2).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD3).Caption = LoadResString(4753)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD3).Width = MINCOLWIDTH
            Select Case OpusLang
                Case 1
                    strCaption = LoadResString(4759)
                Case Else
                    strCaption = LoadResString(4754)
            End Select
            .Columns.Item(GridColumns.ColD4).Caption = strCaption
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD4).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD5).Caption = LoadResString(4755)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD5).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD6).Caption = LoadResString(4760)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD6).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColDFSa).Caption = LoadResString(4608)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDFSa).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColD1D2a).Caption = LoadResString(4761)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD1D2a).Width = MINCOLWIDTH

            .Columns.Item(GridColumns.ColDS).Caption = "DS"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDS).Width = MINCOLWIDTH

            .Columns.Item(GridColumns.ColMS).Caption = "MS"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColMS).Width = MINCOLWIDTH

            .Columns.Item(GridColumns.ColFS).Caption = "FS"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFS).Width = MINCOLWIDTH

            .Columns.Item(GridColumns.ColDMFS).Caption = "DMFS"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDMFS).Width = MINCOLWIDTH


            ' ColCode1_Hoyre reuses the ColCode1 caption, so both columns show the same heading.
            .Columns.Item(GridColumns.ColCode1_Hoyre).Caption = LoadResString(4864)
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColCode1_Hoyre).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColFSa).Caption = "FS-a"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFSa).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColDSa).Caption = "DS-a"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDSa).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColDFS).Caption = "DFS"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDFS).Width = MINCOLWIDTH
            ' maxCol is indexed here instead of a GridColumns member, so this caption and the hide
            ' step below fall on whatever column maxCol points at.
            .Columns.Item(maxCol).Caption = "DFT"
            .Splits.Item(0).DisplayColumns.Item(maxCol).Width = MINCOLWIDTH
            .Columns.Item(GridColumns.ColBSI).Caption = "BSI"
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColBSI).Width = MINCOLWIDTH

            ' Visibility is applied after captions and widths, so re-running this method resets
            ' visibility from the current checkbox and language state each time.
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColClinicID).Visible = False
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColPasID).Visible = False

            ' chkNavn controls whether the two name columns are shown. Both columns are always
            ' switched together.
            If chkNavn.CheckState = CheckState.Checked Then
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColENavn).Visible = True
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFNavn).Visible = True
            Else
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColENavn).Visible = False
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFNavn).Visible = False
            End If
            ' CPITN stays hidden in every case, even though a caption and width were set for it
            ' above.
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColCPITN).Visible = False

            ' With OpusLang 1 the Tobakk column is shown and D5 is hidden. Every other language
            ' does the opposite, so exactly one of these two columns is visible.
            Select Case OpusLang
                Case 1
                    .Splits.Item(0).DisplayColumns.Item(GridColumns.ColTobakk).Visible = True
                    .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD5).Visible = False
                Case Else
                    .Splits.Item(0).DisplayColumns.Item(GridColumns.ColTobakk).Visible = False
                    .Splits.Item(0).DisplayColumns.Item(GridColumns.ColD5).Visible = True
            End Select

            ' VisDMFSChk shows or hides the four surface-level columns DS, MS, FS and DMFS as one
            ' group.
            If VisDMFSChk.CheckState = CheckState.Checked Then
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDS).Visible = True
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColMS).Visible = True
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFS).Visible = True
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDMFS).Visible = True
            Else
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDS).Visible = False
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColMS).Visible = False
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColFS).Visible = False
                .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDMFS).Visible = False
            End If
            .Splits.Item(0).DisplayColumns.Item(GridColumns.ColDFS).Visible = False
            .Splits.Item(0).DisplayColumns.Item(maxCol).Visible = False
            ' Locking column move and column selection keeps the displayed order equal to the
            ' GridColumns indexes. ExtendRightColumn stretches the last visible column to fill the
            ' grid's width.
            .Splits.Item(0).AllowColMove = False
            .Splits.Item(0).AllowColSelect = False
            .Splits.Item(0).ExtendRightColumn = True
            .Splits.Item(0).AlternatingRowStyle = True
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Returns a parenthesised ActorID filter that starts with a space and ends with ") ", so a
    ''' caller can append it after AND or OR. It matches two kinds of ActorID. The first is
    ''' customers whose newest CustomerHistory row at or before strDato has a matching HealthGroup.
    ''' The second is patients whose Patient.HealthGroup matches and who have no history row after
    ''' strDato.
    ''' </summary>
    Private Function GetHealthGroup(ByVal healthGroup As String, ByVal strDato As String, ByVal Age As Boolean) As String
        ' Single quotes are doubled so the value fits inside the quoted SQL literal: a group of
        ' O'x becomes O''x. Like is still used, so any % or _ in healthGroup acts as a wildcard.
        ' strDato, by contrast, is inserted as is and must already be a complete SQL expression,
        ' including its own quotes.
        Dim safeHealthGroup As String = Replace(healthGroup, "'", "''")

        ' When Age is True, both branches also accept rows whose HealthGroup IS NULL. Customers
        ' with no group recorded are then kept as well.
        If (Age) Then
            GetHealthGroup = " (ActorID IN (select customer_ID from customerhistory where (HealthGroup Like '" + safeHealthGroup & "' OR HealthGroup IS NULL) AND CustomerHistoryID in("
            ' MAX(CustomerHistoryID) per Customer_ID picks the newest history row up to strDato.
            ' This relies on higher IDs being later records.
            GetHealthGroup = GetHealthGroup & " select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) "
            GetHealthGroup = GetHealthGroup + " UNION "
            GetHealthGroup = GetHealthGroup & " SELECT ActorID from Patient where (HealthGroup Like '" & safeHealthGroup & "' OR HealthGroup IS NULL)  "
            ' This exclusion keeps the current Patient value from being used for anyone whose
            ' group changed after strDato. Those people are judged by the history branch instead.
            GetHealthGroup = GetHealthGroup & " and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) "
        Else
            GetHealthGroup = " (ActorID IN (select customer_ID from customerhistory where HealthGroup Like '" + safeHealthGroup & "' AND CustomerHistoryID in("
            GetHealthGroup = GetHealthGroup & " select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) "
            GetHealthGroup = GetHealthGroup + " UNION "
            GetHealthGroup = GetHealthGroup & " SELECT ActorID from Patient where HealthGroup Like '" & safeHealthGroup & "'  "
            GetHealthGroup = GetHealthGroup & " and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) "
        End If

        Return GetHealthGroup
    End Function

    ''' <summary>
    ''' Returns True and sets age to 3, 7, 13 or 19 when dBirthDate falls in the calendar year that
    ''' is that many years before Dato2's year. For example, if Dato2 is in year Y, a birth date
    ''' anywhere in Y-7 gives age 7. The cohorts are tested in ascending order and the first match
    ''' wins. With no match the result is False and age keeps its incoming value. Dato1 is not read.
    ''' </summary>
    Public Function CheckPatientStatForLibretto(ByVal Dato1 As Date, ByVal Dato2 As Date, ByVal dBirthDate As Date, ByRef age As Integer) As Boolean
        Dim fDate As Date
        Dim tDate As Date
        CheckPatientStatForLibretto = False
        ' fDate and tDate span the whole of the target birth year, 1 January to 31 December, both
        ' ends inclusive. Only the year of Dato2 matters, not its month or day.
        fDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 3), "01", "01")
        tDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 3), "12", "31")
        If dBirthDate >= fDate And dBirthDate <= tDate Then
            CheckPatientStatForLibretto = True
            age = 3
            Exit Function
        End If

        fDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 7), "01", "01")
        tDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 7), "12", "31")
        If dBirthDate >= fDate And dBirthDate <= tDate Then
            CheckPatientStatForLibretto = True
            age = 7
            Exit Function
        End If

        fDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 13), "01", "01")
        tDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 13), "12", "31")
        If dBirthDate >= fDate And dBirthDate <= tDate Then
            CheckPatientStatForLibretto = True
            age = 13
            Exit Function
        End If

        fDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 19), "01", "01")
        tDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - 19), "12", "31")
        If dBirthDate >= fDate And dBirthDate <= tDate Then
            CheckPatientStatForLibretto = True
            age = 19
            Exit Function
        End If

    End Function



    ''' <summary>
    ''' Tests a single cohort chosen by the caller: True when dBirthDate lies in the year age years
    ''' before Dato2's year. Unlike CheckPatientStatForLibretto, age is only read here, although it
    ''' is passed by reference.
    ''' </summary>
    Private Function CheckPatientForLibretto(ByRef Dato1 As Date, ByRef Dato2 As Date, ByRef dBirthDate As Date, ByRef age As Integer) As Boolean
        Dim fDate As Date
        Dim tDate As Date
        CheckPatientForLibretto = False
        fDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - age), "01", "01")
        tDate = MakeDate(CStr(Microsoft.VisualBasic.DateAndTime.Year(Dato2) - age), "12", "31")
        If dBirthDate >= fDate And dBirthDate <= tDate Then
            CheckPatientForLibretto = True
            Exit Function
        End If

    End Function


    Private Sub _cboDato_0_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cboDato_0.ValueChanged

    End Sub

    Private Sub _cboDato_1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cboDato_1.ValueChanged

    End Sub

    Private Sub SSTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode

        End Select

    End Sub

    ''' <summary>
    ''' Sends the IDs of every listed municipality to the school picker through the message broker.
    ''' It then reads the picker's ResultList on the same event args, which requires the list to be
    ''' filled by the time PostMessage returns. An empty result leaves the list untouched.
    ''' </summary>
    Private Sub btnLstSchoolAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLstSchoolAdd.Click
        Try
            Dim objEventArg As New OPUS.BusinessLogic.EventArg.OpenView.OpenSchoolsEventArgs
            objEventArg.MultipleSchools = True

            Dim selectedList As New List(Of Integer)

            For Each obj As CboItemOpus In lstMunicipality.Items
                selectedList.Add(obj.ID)
            Next
            objEventArg.SelectedMunicipalityIds = selectedList
            MessageBroker.Instance.PostMessage(Me, objEventArg, MessageQueues.Default)
            If objEventArg.ResultList.Count = 0 Then
                Exit Sub
            End If
            ' The full school table is fetched, and each row is compared with every picked school.
            ' Display text and district area come from the table rather than from the picker's
            ' result.
            Dim ds As DataSet = OpusGlobal.Instance.MainWebService.GetSchoolsWithMunicipality

            For Each row As DataRow In ds.Tables("School").Rows
                For Each school As SchoolType In objEventArg.ResultList
                    ' A school is identified by Nr together with ImportedFromPRIVILIX. The same Nr from
                    ' both sources therefore counts as two different schools.
                    If school.Id = CInt(row.Item("Nr")) AndAlso school.ImportedFromPRIVILIX = CBool(row.Item("ImportedFromPRIVILIX")) Then
                        ' The third constructor argument is the district area. The duplicate check
                        ' below compares ID and IdHelpString, so the same ID listed under a
                        ' different helper string is added again.
                        Dim newSchool As New CboItemOpus(CInt(row.Item("Nr")), row.Item("Tekst").ToString, row.Item("SchoolDistrictArea").ToString)
                        Dim exist As Boolean = False
                        For Each listedSchool As CboItemOpus In lstSchool.Items
                            If listedSchool.ID = newSchool.ID AndAlso listedSchool.IdHelpString = newSchool.IdHelpString Then
                                exist = True
                                Exit For
                            End If
                        Next
                        If exist = False Then
                            lstSchool.Items.Add(newSchool)
                            ' Exit For leaves only the loop over picked schools, so scanning
                            ' continues with the next table row. When the school already exists,
                            ' the inner loop keeps looking at the remaining picked schools.
                            Exit For
                        End If
                    End If
                Next
            Next

            ' The remove button's enabled state follows the list after adding, so an empty result
            ' from the table leaves it disabled.
            If lstSchool.Items.Count > 0 Then
                btnLstSchoolRemove.Enabled = True
            Else
                btnLstSchoolRemove.Enabled = False
            End If
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub
    Private Sub btnLstSchoolRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLstSchoolRemove.Click
        Try
            ' With nothing selected, the button acts as clear-all after the user answers Yes. With
            ' a selection, it removes just that entry without asking.
            If lstSchool.SelectedIndex = -1 Then
                If UserMessage.ShowQuestion(Global.OPUS.UI.General.Properties.Resources.frmArchiveList_Empty) = System.Windows.Forms.DialogResult.Yes Then
                    lstSchool.Items.Clear()
                End If
            ElseIf lstSchool.SelectedIndex > -1 Then
                lstSchool.Items.Remove(lstSchool.SelectedItem)
            End If

            If lstSchool.Items.Count <= 0 Then
                btnLstSchoolRemove.Enabled = False
            End If
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the DisplayedName of every listed school with ", " and then cuts the trailing
    ''' separator: schools A and B give "A, B, " and then "A, B". An empty list returns an empty
    ''' string.
    ''' </summary>
    Private Function CreateSchoolNamesString() As String
        Dim str As String = ""

        If lstSchool.Items.Count > 0 Then
            For Each school As CboItemOpus In lstSchool.Items
                str = str & school.DisplayedName & ", "
            Next
            str = str.Remove(str.Length - 2)
        End If

        Return str
    End Function

    ''' <summary>
    ''' Joins every lstBRO entry's text with ", " and trims the last two characters. The Length &gt;
    ''' 2 guard leaves an empty list as an empty string. A single entry with empty text leaves ", "
    ''' untrimmed.
    ''' </summary>
    Private Function CreateFilteredNamesString() As String
        Dim str As String = String.Empty

        For i As Integer = 0 To (lstBRO.Items.Count - 1)
            str = str & VB6.GetItemString(lstBRO, i) & ", "
        Next

        If str.Length > 2 Then
            str = str.Remove(str.Length - 2)
        End If

        Return str
    End Function

    ''' <summary>
    ''' OpenMunicipalityForm returns 0 when no municipality is chosen, and nothing changes in that
    ''' case. Otherwise the ID is looked up to get KommuneNavn as display text. It is added only if
    ''' no listed item already has that ID, so picking the same municipality twice keeps one entry.
    ''' </summary>
    Private Sub cmdAddMunicipality_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMunicipality.Click
        Try
            Dim found As Boolean = False
            Dim munId As Integer = 0

            Dim service As New Service()
            munId = service.OpenMunicipalityForm()

            If Not munId = 0 Then
                Dim ds As DataSet = OpusGlobal.Instance.MainWebService.GetMunicipalityByID(munId)
                If ds.Tables("Municipality").Rows.Count > 0 Then
                    Dim row As DataRow = ds.Tables("Municipality").Rows(0)
                    found = False
                    For Each item As CboItemOpus In lstMunicipality.Items
                        If item.ID = munId Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        lstMunicipality.Items.Add(New CboItemOpus(munId, row.Item("KommuneNavn").ToString))
                    End If
                    ' The delete button's state is refreshed only when the lookup returned a row.
                    ' A missing municipality leaves the button as it was.
                    If lstMunicipality.Items.Count <= 0 Then
                        cmdDeleteMunicipality.Enabled = False
                    Else
                        cmdDeleteMunicipality.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only a selected municipality is removed, and with no selection the click does nothing.
    ''' Removing a municipality does not remove schools already added for it.
    ''' </summary>
    Private Sub cmdDeleteMunicipality_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteMunicipality.Click
        Try
            If lstMunicipality.SelectedIndex > -1 Then
                lstMunicipality.Items.Remove(lstMunicipality.SelectedItem)
            End If

            If lstMunicipality.Items.Count <= 0 Then
                cmdDeleteMunicipality.Enabled = False
            End If
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

End Class
