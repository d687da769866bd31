' Builds and fills two report grids on frmRptTHD. CreateColumns defines the wide per-patient
' column layout. IniC1TDBGridLibretto applies that layout to C1TDBGridLibretto, then hides, shows
' and locks columns by index. AddDataToLagByClinicGrid copies the rows of _lagByClinicTable into
' gridLagByClinic, one split at a time. The Libretto setup depends on call order: arrGrid is sized
' from maxColLibretto, and CreateColumns must run before any DisplayColumns index is touched,
' because those indexes point at the columns it adds. The caption of column 12 and the visibility
' of columns 14 and 29 follow UpgradeSupport.OpusLang, where 1 takes one branch and every other
' value takes the other.
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Appends one label row, then one grid row for each table row. Within that row, each split
    ''' writes only into columns whose Tag is the split's Name followed by Column2, Column3 or
    ''' Column4, so a split's data columns must be tagged that way or they stay empty. The split
    ''' named Headers puts the row's Title in column 0 instead.
    ''' </summary>
    Private Sub AddDataToLagByClinicGrid()

        Dim key As String
        Dim KeyCol As String

        Dim cnt As Integer

        Dim rw As Integer

        ' The value AddRows returns is used as the row index for the cells written next; this
        ' first row carries only the resource caption followed by a colon.
        rw = gridLagByClinic.AddRows(1)

        gridLagByClinic.Item(rw, 0) = UpgradeSupport.LoadResString(4542) & ":"

        For Each row As DataRow In _lagByClinicTable.Rows

            rw = gridLagByClinic.AddRows(1)

            For Each split As C1.Win.C1TrueDBGrid.Split In gridLagByClinic.Splits

                ' The split name also serves as a table column name: the count is read from
                ' row(key) and the index from row(key & "Calculation"), so each non-header split
                ' that matches a tagged column needs both columns in _lagByClinicTable.
                key = split.Name

                If split.Name.Equals("Headers") Then
                    ' Runs only for the split named Headers, and it writes the Title even when the
                    ' Title is DBNull, whereas the data splits below skip rows whose Title is
                    ' DBNull.
                    gridLagByClinic.Item(rw, 0) = row("Title")

                ElseIf row("Title") IsNot DBNull.Value Then

                    ' Every grid column is scanned for every split; cnt is the column's position
                    ' and decides where the value lands, while the Tag decides which value it
                    ' gets.
                    For Each col As Global.C1.Win.C1TrueDBGrid.C1DataColumn In gridLagByClinic.Columns
                        cnt = gridLagByClinic.Columns.IndexOf(col)

                        KeyCol = DataKonv.IkkeNull(col.Tag)

                        If KeyCol.Equals(split.Name & "Column2") Then
                            'Opphold
                            gridLagByClinic.Item(rw, cnt) = row(key)

                        ElseIf KeyCol.Equals(split.Name & "Column3") Then
                            'Where of
                            gridLagByClinic.Item(rw, cnt) = row("WhereOf")
                        ElseIf KeyCol.Equals(split.Name & "Column4") Then
                            'Oppfølgingsindex

                            Dim val As Double = row(key & "Calculation")

                            ' The cell stays blank only when WhereOf is DBNull and the value is
                            ' zero. For example, WhereOf = DBNull with val = 0 leaves it empty,
                            ' WhereOf = 3 with val = 0 shows "0.0", and val = 2.46 shows "2.5"
                            ' whatever WhereOf holds.
                            If Not (row("WhereOf") Is DBNull.Value And val = 0) Then
                                gridLagByClinic.Item(rw, cnt) = VB6.Format(val, "0.0")

                            End If
                        End If
                    Next
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds every column of the Libretto layout through TDBAddCol, each with a caption, string
    ''' type, a width that is a multiple of MINCOLWIDTH, and a position. Positions are not added in
    ''' ascending order. IniC1TDBGridLibretto hides and shows columns by these same numbers, so
    ''' moving a position here means changing it there too.
    ''' </summary>
    Private Sub CreateColumns(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        '17.04.2006: øke bredde på felt "diagnose"

        TDBAddCol(grid, "RID", tdbColType.tdbString, 0, 0)
        ' PID, like RID above it, gets width 0, and IniC1TDBGridLibretto also hides both.
        TDBAddCol(grid, "PID", tdbColType.tdbString, 0, 1)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4864), tdbColType.tdbString, MINCOLWIDTH * 1.3, 2)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4875), tdbColType.tdbString, MINCOLWIDTH * 2.6, 3)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4865), tdbColType.tdbString, MINCOLWIDTH * 2.8, 4)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4866), tdbColType.tdbString, MINCOLWIDTH * 2.8, 5)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4876), tdbColType.tdbString, MINCOLWIDTH, 6)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4877), tdbColType.tdbString, MINCOLWIDTH, 7)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4896), tdbColType.tdbString, MINCOLWIDTH * 1.8, 8)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4878), tdbColType.tdbString, MINCOLWIDTH * 1.8, 9)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4869), tdbColType.tdbString, MINCOLWIDTH * 1.8, 10)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4881), tdbColType.tdbString, MINCOLWIDTH, 11)

        Dim headerDiagnose As String

        ' Column 12's caption depends on the language setting: OpusLang 1 takes resource 4894 and
        ' any other value takes 4746. IniC1TDBGridLibretto hides column 12 in both cases.
        If UpgradeSupport.OpusLang = 1 Then
            headerDiagnose = UpgradeSupport.LoadResString(4894) 'ICD-10
        Else
            headerDiagnose = UpgradeSupport.LoadResString(4746) 'ICPC
        End If

        TDBAddCol(grid, headerDiagnose, tdbColType.tdbString, MINCOLWIDTH, 12)

        'Norwegian(ICPC11) English(ICD-10)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4747), tdbColType.tdbString, MINCOLWIDTH, 13)

        TDBAddCol(grid, UpgradeSupport.LoadResString(4732), tdbColType.tdbString, MINCOLWIDTH, 14)

        TDBAddCol(grid, UpgradeSupport.LoadResString(4897), tdbColType.tdbString, MINCOLWIDTH, 15)

        TDBAddCol(grid, UpgradeSupport.LoadResString(1522), tdbColType.tdbString, MINCOLWIDTH, 16)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4749), tdbColType.tdbString, MINCOLWIDTH, 18)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4883), tdbColType.tdbString, MINCOLWIDTH, 19)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4884), tdbColType.tdbString, MINCOLWIDTH, 20)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4885), tdbColType.tdbString, MINCOLWIDTH, 21)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4886), tdbColType.tdbString, MINCOLWIDTH, 22)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4887), tdbColType.tdbString, MINCOLWIDTH, 23)

        ' GetDColumnHeader must return at least six captions, used in order for positions 24 to
        ' 29. Position 29 is shown only when OpusLang is not 1.
        Dim headerKols = GetDColumnHeader()

        TDBAddCol(grid, headerKols(0), tdbColType.tdbString, MINCOLWIDTH, 24)
        TDBAddCol(grid, headerKols(1), tdbColType.tdbString, MINCOLWIDTH, 25)
        TDBAddCol(grid, headerKols(2), tdbColType.tdbString, MINCOLWIDTH, 26)
        TDBAddCol(grid, headerKols(3), tdbColType.tdbString, MINCOLWIDTH, 27)
        TDBAddCol(grid, headerKols(4), tdbColType.tdbString, MINCOLWIDTH, 28)
        TDBAddCol(grid, headerKols(5), tdbColType.tdbString, MINCOLWIDTH, 29)

        TDBAddCol(grid, UpgradeSupport.LoadResString(4760), tdbColType.tdbString, MINCOLWIDTH, 30)

        TDBAddCol(grid, UpgradeSupport.LoadResString(4608), tdbColType.tdbString, MINCOLWIDTH, 31)
        TDBAddCol(grid, UpgradeSupport.LoadResString(4761), tdbColType.tdbString, MINCOLWIDTH, 32)

        TDBAddCol(grid, "DS", tdbColType.tdbString, MINCOLWIDTH, 33)
        TDBAddCol(grid, "MS", tdbColType.tdbString, MINCOLWIDTH, 34)
        TDBAddCol(grid, "FS", tdbColType.tdbString, MINCOLWIDTH, 35)
        TDBAddCol(grid, "DMFS", tdbColType.tdbString, MINCOLWIDTH, 36)
        TDBAddCol(grid, "FS-a", tdbColType.tdbString, MINCOLWIDTH, 37)
        TDBAddCol(grid, "DS-a", tdbColType.tdbString, MINCOLWIDTH, 38)
        ' Caption resource 4864 is reused here, so positions 2 and 39 carry the same header text.
        TDBAddCol(grid, UpgradeSupport.LoadResString(4864), tdbColType.tdbString, MINCOLWIDTH * 1.3, 39)
        TDBAddCol(grid, "DFS", tdbColType.tdbString, MINCOLWIDTH, 40)
        TDBAddCol(grid, "DFT", tdbColType.tdbString, MINCOLWIDTH, 41)

        ' Position 17 is added out of sequence, after 41, and fills the gap left between 16 and 18
        ' above.
        TDBAddCol(grid, "BSI", tdbColType.tdbString, MINCOLWIDTH, 17)
        TDBAddCol(grid, "Ålder", tdbColType.tdbString, MINCOLWIDTH, 42)
        ' The national registry id takes maxCol as its position, and IniC1TDBGridLibretto hides
        ' that column.
        TDBAddCol(grid, ProjectResources.frmRptTHD_NationalRegistryId, tdbColType.tdbString, MINCOLWIDTH * 2, maxCol)

        'Oral helse tilstandsdata (TMDS)
        TDBAddCol(grid, ProjectResources.frmTannlanradex_TMDS, tdbColType.tdbString, MINCOLWIDTH, 44)

        'Oral helse tilfredshet 35.20
        TDBAddCol(grid, ProjectResources.frmTannlanradex_SelfPerceivedOralHealth, tdbColType.tdbString, MINCOLWIDTH * 4, 45)

        'Ansattes fødselsår og måned væfra 35.51-1 v2 67783
        '67976 Employees Social security (date of birth (DDMMYY) and 5 last digits)
        TDBAddCol(grid, "EmployeeSSN", tdbColType.tdbString, MINCOLWIDTH * 1, 46)

        ' Positions 47 to 61 and maxColLibretto are created for the data, but IniC1TDBGridLibretto
        ' hides all of them on screen.
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientWantsTreatment, tdbColType.tdbString, 4 * MINCOLWIDTH, 47)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientHasPermanentContact, tdbColType.tdbString, 4 * MINCOLWIDTH, 48)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientChewingAbilityCode, tdbColType.tdbString, 3 * MINCOLWIDTH, 49)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientDryMouth, tdbColType.tdbString, 2 * MINCOLWIDTH, 50)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientToothCountUpperJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 51)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientToothCountLowerJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 52)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientImplantsUpperJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 53)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientImplantsLowerJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 54)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientProsthesisUpperJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 55)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientProsthesisLowerJaw, tdbColType.tdbString, 2 * MINCOLWIDTH, 56)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientOralHygieneCode, tdbColType.tdbString, 2 * MINCOLWIDTH, 57)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientCaries, tdbColType.tdbString, 2 * MINCOLWIDTH, 58)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientMucousMembrane, tdbColType.tdbString, 2 * MINCOLWIDTH, 59)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientPeriodontal, tdbColType.tdbString, 2 * MINCOLWIDTH, 60)
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientProtetics, tdbColType.tdbString, 2 * MINCOLWIDTH, 61)
        ' maxColLibretto is the last position added and is also the bound IniC1TDBGridLibretto
        ' uses to size arrGrid.
        TDBAddCol(grid, ProjectResources.frmRptTHD_PatientOralAssessmentPerformed, tdbColType.tdbString, 2 * MINCOLWIDTH, maxColLibretto)

    End Sub

    ''' <summary>
    ''' Prepares C1TDBGridLibretto as a read-only report view: it sizes arrGrid, sets the caption,
    ''' builds the columns, then adjusts visibility and grid behaviour. Any runtime error jumps to
    ''' Err_, which reports it through VisErr with the form and method name, clears it, and leaves
    ''' the grid set up only as far as it got.
    ''' </summary>
    Private Sub IniC1TDBGridLibretto()

        On Error GoTo Err_
        '------------------------------------------------------------------

        arrGrid.ReDim(0, 0, 0, maxColLibretto)

        C1TDBGridLibretto.Caption = UpgradeSupport.LoadResString(4521)

        ' Must run before the With block, since DisplayColumns(n) for positions up to
        ' maxColLibretto exist only after this call.
        CreateColumns(C1TDBGridLibretto)

        With C1TDBGridLibretto.Splits(0)
            .HeadingStyle.WrapText = False
            .HeadingStyle.Trimming = Drawing.StringTrimming.EllipsisCharacter
            ' The hidden indexes match the positions in CreateColumns: 0 RID, 1 PID, 12 the
            ' diagnosis-code column, 42 Ålder, maxCol the national registry id, 40 DFS and 41 DFT.
            ' Columns 4 and 5 are hidden too, despite their wide widths.
            .DisplayColumns(0).Visible = False
            .DisplayColumns(1).Visible = False
            .DisplayColumns(4).Visible = False
            .DisplayColumns(5).Visible = False
            .DisplayColumns(12).Visible = False
            .DisplayColumns(42).Visible = False
            .DisplayColumns(maxCol).Visible = False
            .DisplayColumns(40).Visible = False 'fs
            .DisplayColumns(41).Visible = False 'dt

            'Not needed to display columns on the screen
            .DisplayColumns(47).Visible = False
            .DisplayColumns(48).Visible = False
            .DisplayColumns(49).Visible = False
            .DisplayColumns(50).Visible = False
            .DisplayColumns(51).Visible = False
            .DisplayColumns(52).Visible = False
            .DisplayColumns(53).Visible = False
            .DisplayColumns(54).Visible = False
            .DisplayColumns(55).Visible = False
            .DisplayColumns(56).Visible = False
            .DisplayColumns(57).Visible = False
            .DisplayColumns(58).Visible = False
            .DisplayColumns(59).Visible = False
            .DisplayColumns(60).Visible = False
            .DisplayColumns(61).Visible = False
            .DisplayColumns(maxColLibretto).Visible = False

            ' Exactly one of columns 14 and 29 is visible: OpusLang 1 shows 14 and hides 29, and
            ' any other value does the reverse.
            If UpgradeSupport.OpusLang = 1 Then
                .DisplayColumns(14).Visible = True
                .DisplayColumns(29).Visible = False

            Else
                .DisplayColumns(14).Visible = False
                .DisplayColumns(29).Visible = True
            End If

            .ExtendRightColumn = True
            .AlternatingRowStyle = True
        End With ' C1TDBGridLibretto

        ' Adding rows, sorting, selecting rows or columns, resizing rows and moving columns are
        ' all turned off, so columns stay where CreateColumns put them and the indexes above
        ' remain valid.
        C1TDBGridLibretto.AllowAddNew = False
        C1TDBGridLibretto.AllowSort = False
        C1TDBGridLibretto.AllowRowSelect = False
        C1TDBGridLibretto.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        C1TDBGridLibretto.AllowColSelect = False
        C1TDBGridLibretto.AllowColMove = False

        ' Footers are enabled with a yellow background; nothing in this method fills them.
        C1TDBGridLibretto.ColumnFooters = True
        C1TDBGridLibretto.FooterStyle.BackColor = System.Drawing.Color.Yellow

        Exit Sub
Err_:
        ' Reached only through On Error; the normal path leaves at the Exit Sub above.
        VisErr("frmRptTHD, IniC1TDBGridLibretto")
        Err.Clear()
    End Sub

End Class
