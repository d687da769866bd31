' Lays out two report grids on the form by setting header captions from localized resources,
' column widths as multiples of MINCOLWIDTH, column visibility and, for the Libretto grid, footer
' totals. TranslateLibrettoGrid takes five patient counts from its caller and reads the rest of
' its footer figures from THStatBas. Its visible columns depend on chkNavn, VisDMFSChk and
' OpusLang. TranslateSymfoniGrid hides every display column and then reveals a fixed list, adding
' the name columns when chkNavn is checked. Both address columns purely by position, so each grid
' must already hold every indexed column, up to maxColLibretto, when these run.
Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Fills the Libretto grid's footer with totals and sets its captions, widths and visibility.
    ''' The five counts are passed ByRef but are only read here and turned into text with CStr. The
    ''' remaining footer values come from THStatBas, which must already hold the current totals when
    ''' this runs.
    ''' </summary>
    Private Sub TranslateLibrettoGrid(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)
        With C1TDBGridLibretto
            ' The column 2 footer labels the totals row with resource 35 followed by a colon. The
            ' numeric totals then sit under their own columns further right.
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(3).FooterText = CStr(Patients)
            .Columns(8).FooterText = CStr(Treated)
            .Columns(9).FooterText = CStr(TreatedReady)
            ' Each count goes under the column whose caption below describes it. Moving a column
            ' to another index therefore means moving both its caption line and its footer line.
            .Columns(6).FooterText = CStr(NoThanks)
            .Columns(7).FooterText = CStr(NotShowedUp)
            ' Column 18 sums all four of DT, MT, FT and ST, while column 23 sums only DT, MT and
            ' FT. With DT=3, MT=1, FT=2 and ST=10, the footers read 16 and 6, and columns 19 to 22
            ' show 10, 3, 1 and 2.
            .Columns(18).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            .Columns(19).FooterText = CStr(THStatBas.ST)
            .Columns(20).FooterText = CStr(THStatBas.DT)
            .Columns(21).FooterText = CStr(THStatBas.MT)
            .Columns(22).FooterText = CStr(THStatBas.FT)
            .Columns(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
            .Columns(24).FooterText = CStr(THStatBas.D0)
            .Columns(25).FooterText = CStr(THStatBas.D1)
            .Columns(26).FooterText = CStr(THStatBas.D2)
            .Columns(27).FooterText = CStr(THStatBas.D3)
            .Columns(28).FooterText = CStr(THStatBas.D4)
            .Columns(29).FooterText = CStr(THStatBas.D5)
            .Columns(30).FooterText = CStr(THStatBas.D6)
            .Columns(31).FooterText = CStr(THStatBas.D_F_APROX)
            .Columns(32).FooterText = CStr(THStatBas.D1_D2_APROX)
            .Columns(33).FooterText = CStr(THStatBas.DS)
            .Columns(34).FooterText = CStr(THStatBas.MS)
            .Columns(35).FooterText = CStr(THStatBas.FS)
            .Columns(36).FooterText = CStr(THStatBas.DMFS)
            .Columns(37).FooterText = CStr(THStatBas.FSa)
            .Columns(38).FooterText = CStr(THStatBas.DSa)

            ' Columns 0 and 1, captioned RID and PID, get zero width here and are also set
            ' invisible further down. Their values stay in the grid's data without taking any
            ' screen space.
            .Columns(0).Caption = "RID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0
            .Columns(2).Caption = LoadResString(4864)
            ' All widths are multiples of MINCOLWIDTH, so changing that one constant rescales the
            ' layout while keeping the columns' proportions.
            .Splits(0).DisplayColumns(2).Width = MINCOLWIDTH * 1.3
            .Columns(3).Caption = LoadResString(4875)
            .Splits(0).DisplayColumns(3).Width = MINCOLWIDTH * 2.6
            .Columns(4).Caption = LoadResString(4865)
            .Splits(0).DisplayColumns(4).Width = MINCOLWIDTH * 2.8
            .Columns(5).Caption = LoadResString(4866)
            .Splits(0).DisplayColumns(5).Width = MINCOLWIDTH * 2.8
            .Columns(6).Caption = LoadResString(4876)
            .Splits(0).DisplayColumns(6).Width = MINCOLWIDTH
            .Columns(7).Caption = LoadResString(4877)
            .Splits(0).DisplayColumns(7).Width = MINCOLWIDTH
            .Columns(8).Caption = LoadResString(4896)
            .Splits(0).DisplayColumns(8).Width = MINCOLWIDTH * 1.8
            .Columns(9).Caption = LoadResString(4878)
            .Splits(0).DisplayColumns(9).Width = MINCOLWIDTH * 1.8
            .Columns(10).Caption = LoadResString(4869)
            .Splits(0).DisplayColumns(10).Width = MINCOLWIDTH * 1.8
            .Columns(11).Caption = LoadResString(4881)
            .Splits(0).DisplayColumns(11).Width = MINCOLWIDTH
            .Columns(12).Caption = LoadResString(4894)
            .Splits(0).DisplayColumns(12).Width = MINCOLWIDTH
            .Columns(13).Caption = LoadResString(4747)
            .Splits(0).DisplayColumns(13).Width = MINCOLWIDTH
            .Columns(14).Caption = LoadResString(4732)
            .Splits(0).DisplayColumns(14).Width = MINCOLWIDTH
            .Columns(15).Caption = LoadResString(4897)
            .Splits(0).DisplayColumns(15).Width = MINCOLWIDTH
            .Columns(16).Caption = LoadResString(7203)
            .Splits(0).DisplayColumns(16).Width = MINCOLWIDTH
            ' Column 17 is captioned later, as "BSI", rather than in sequence here. The order of
            ' these assignments has no effect, because each one touches a separate column.
            .Columns(18).Caption = LoadResString(4749)
            .Splits(0).DisplayColumns(18).Width = MINCOLWIDTH
            .Columns(19).Caption = LoadResString(4883)
            .Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
            .Columns(20).Caption = LoadResString(4884)
            .Splits(0).DisplayColumns(20).Width = MINCOLWIDTH
            .Columns(21).Caption = LoadResString(4885)
            .Splits(0).DisplayColumns(21).Width = MINCOLWIDTH
            .Columns(22).Caption = LoadResString(4886)
            .Splits(0).DisplayColumns(22).Width = MINCOLWIDTH
            .Columns(23).Caption = LoadResString(4887)
            .Splits(0).DisplayColumns(23).Width = MINCOLWIDTH
            .Columns(24).Caption = LoadResString(4750)
            .Splits(0).DisplayColumns(24).Width = MINCOLWIDTH
            .Columns(25).Caption = LoadResString(4751)
            .Splits(0).DisplayColumns(25).Width = MINCOLWIDTH
            .Columns(26).Caption = LoadResString(4752)
            .Splits(0).DisplayColumns(26).Width = MINCOLWIDTH
            .Columns(27).Caption = LoadResString(4753)
            .Splits(0).DisplayColumns(27).Width = MINCOLWIDTH
            .Columns(28).Caption = LoadResString(4759)
            .Splits(0).DisplayColumns(28).Width = MINCOLWIDTH
            .Columns(29).Caption = LoadResString(4755)
            .Splits(0).DisplayColumns(29).Width = MINCOLWIDTH
            .Columns(30).Caption = LoadResString(4760)
            .Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
            .Columns(31).Caption = LoadResString(4608)
            .Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
            .Columns(32).Caption = LoadResString(4761)
            .Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
            .Columns(33).Caption = "DS"
            .Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
            .Columns(34).Caption = "MS"
            .Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
            .Columns(35).Caption = "FS"
            .Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
            .Columns(36).Caption = "DMFS"
            .Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
            ' Column 39 reuses resource 4864, giving it the same caption text as column 2.
            .Columns(39).Caption = LoadResString(4864)
            .Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
            .Columns(37).Caption = "FS-a"
            .Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
            .Columns(38).Caption = "DS-a"
            .Splits(0).DisplayColumns(38).Width = MINCOLWIDTH
            .Columns(40).Caption = "DFS"
            .Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
            .Columns(41).Caption = "DFT"
            .Splits(0).DisplayColumns(41).Width = MINCOLWIDTH
            .Columns(17).Caption = "BSI"
            .Splits(0).DisplayColumns(17).Width = MINCOLWIDTH
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            ' The name columns 4 and 5 follow chkNavn in both directions, so unchecking the box
            ' before the next run hides them again.
            If chkNavn.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            Else
                .Splits(0).DisplayColumns(4).Visible = False
                .Splits(0).DisplayColumns(5).Visible = False
            End If
            .Splits(0).DisplayColumns(12).Visible = False
            ' The language setting chooses between columns 14 and 29. Under Lang.NOR column 14
            ' shows and 29 is hidden; for every other language it is the reverse, so exactly one
            ' of the two is visible.
            Select Case OpusLang
                Case Lang.NOR
                    .Splits(0).DisplayColumns(14).Visible = True
                    .Splits(0).DisplayColumns(29).Visible = False
                Case Else
                    .Splits(0).DisplayColumns(14).Visible = False
                    .Splits(0).DisplayColumns(29).Visible = True
            End Select
            ' VisDMFSChk shows or hides columns 33 to 36 as a group. Their footers were filled
            ' above either way, so the totals are set even while those columns are hidden.
            If VisDMFSChk.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(33).Visible = True
                .Splits(0).DisplayColumns(34).Visible = True
                .Splits(0).DisplayColumns(35).Visible = True
                .Splits(0).DisplayColumns(36).Visible = True
            Else
                .Splits(0).DisplayColumns(33).Visible = False
                .Splits(0).DisplayColumns(34).Visible = False
                .Splits(0).DisplayColumns(35).Visible = False
                .Splits(0).DisplayColumns(36).Visible = False
            End If
            .Splits(0).DisplayColumns(40).Visible = False
            .Splits(0).DisplayColumns(41).Visible = False

            ' Column 42 and column maxCol are captioned but hidden, which keeps their values in
            ' the grid data without displaying them.
            .Columns(42).Caption = "Age"
            .Splits(0).DisplayColumns(42).Visible = False
            .Columns(maxCol).Caption = "NationalRegistryId"
            .Splits(0).DisplayColumns(maxCol).Visible = False
            ' Captions for columns 44 and 45 come from ProjectResources rather than LoadResString.
            ' At four minimum widths, column 45 is the widest in this grid.
            .Columns(44).Caption = ProjectResources.frmTannlanradex_TMDS
            .Splits(0).DisplayColumns(44).Width = MINCOLWIDTH
            .Columns(45).Caption = ProjectResources.frmTannlanradex_SelfPerceivedOralHealth
            .Splits(0).DisplayColumns(45).Width = MINCOLWIDTH * 4

            ' Columns 46 to 61 and maxColLibretto are hidden without any caption or width being
            ' set, so this grid never shows them.
            .Splits(0).DisplayColumns(47).Visible = False
            .Splits(0).DisplayColumns(48).Visible = False
            .Splits(0).DisplayColumns(49).Visible = False
            .Splits(0).DisplayColumns(50).Visible = False
            .Splits(0).DisplayColumns(51).Visible = False
            .Splits(0).DisplayColumns(52).Visible = False
            .Splits(0).DisplayColumns(53).Visible = False
            .Splits(0).DisplayColumns(54).Visible = False
            .Splits(0).DisplayColumns(55).Visible = False
            .Splits(0).DisplayColumns(56).Visible = False
            .Splits(0).DisplayColumns(57).Visible = False
            .Splits(0).DisplayColumns(58).Visible = False
            .Splits(0).DisplayColumns(59).Visible = False
            .Splits(0).DisplayColumns(60).Visible = False
            .Splits(0).DisplayColumns(61).Visible = False
            .Splits(0).DisplayColumns(maxColLibretto).Visible = False
            .Splits(0).DisplayColumns(46).Visible = False

            ' These settings stop users from dragging columns into a new order or selecting whole
            ' columns, which keeps the index-based layout above intact. ExtendRightColumn
            ' stretches the last visible column to fill any leftover width, and
            ' AlternatingRowStyle shades every other row.
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False
            .Splits(0).ExtendRightColumn = True
            .Splits(0).AlternatingRowStyle = True
        End With
    End Sub

    ''' <summary>
    ''' Sets up the Symfoni grid in the same style but with a different visible set. It shows
    ''' columns 2, 3 and 8, column maxCol, the offsets maxCol + 4 to maxCol + 18 and maxColLibretto,
    ''' plus the name columns when chkNavn is checked. It fills no numeric footers, only the column
    ''' 2 label.
    ''' </summary>
    Private Sub TranslateSymfoniGrid()
        With gridSymfoni
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(0).Caption = "RID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0
            .Columns(2).Caption = LoadResString(4864)
            .Splits(0).DisplayColumns(2).Width = MINCOLWIDTH * 1.3
            .Columns(3).Caption = LoadResString(4875)
            .Splits(0).DisplayColumns(3).Width = MINCOLWIDTH * 2.6
            .Columns(4).Caption = LoadResString(4865)
            .Splits(0).DisplayColumns(4).Width = MINCOLWIDTH * 2.8
            .Columns(5).Caption = LoadResString(4866)
            .Splits(0).DisplayColumns(5).Width = MINCOLWIDTH * 2.8
            .Columns(8).Caption = LoadResString(4896)
            .Splits(0).DisplayColumns(8).Width = MINCOLWIDTH * 1.8

            ' In the Libretto grid maxCol is hidden, but here it is captioned from
            ' ProjectResources and shown. Columns maxCol + 1 to maxCol + 3 get no caption or width
            ' and stay hidden by the loop below.
            .Columns(maxCol).Caption = ProjectResources.frmRptTHD_NationalRegistryId
            .Splits(0).DisplayColumns(maxCol).Width = 2 * MINCOLWIDTH


            ' Each offset from maxCol carries one patient field caption. Because captions are
            ' placed purely by position, these offsets must line up with the columns the data
            ' fills.
            .Columns(maxCol + 4).Caption = ProjectResources.frmRptTHD_PatientWantsTreatment
            .Splits(0).DisplayColumns(maxCol + 4).Width = 4 * MINCOLWIDTH

            .Columns(maxCol + 5).Caption = ProjectResources.frmRptTHD_PatientHasPermanentContact
            .Splits(0).DisplayColumns(maxCol + 5).Width = 4 * MINCOLWIDTH

            .Columns(maxCol + 6).Caption = ProjectResources.frmRptTHD_PatientChewingAbilityCode
            .Splits(0).DisplayColumns(maxCol + 6).Width = 3 * MINCOLWIDTH

            .Columns(maxCol + 7).Caption = ProjectResources.frmRptTHD_PatientDryMouth
            .Splits(0).DisplayColumns(maxCol + 7).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 8).Caption = ProjectResources.frmRptTHD_PatientToothCountUpperJaw
            .Splits(0).DisplayColumns(maxCol + 8).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 9).Caption = ProjectResources.frmRptTHD_PatientToothCountLowerJaw
            .Splits(0).DisplayColumns(maxCol + 9).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 10).Caption = ProjectResources.frmRptTHD_PatientImplantsUpperJaw
            .Splits(0).DisplayColumns(maxCol + 10).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 11).Caption = ProjectResources.frmRptTHD_PatientImplantsLowerJaw
            .Splits(0).DisplayColumns(maxCol + 11).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 12).Caption = ProjectResources.frmRptTHD_PatientProsthesisUpperJaw
            .Splits(0).DisplayColumns(maxCol + 12).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 13).Caption = ProjectResources.frmRptTHD_PatientProsthesisLowerJaw
            .Splits(0).DisplayColumns(maxCol + 13).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 14).Caption = ProjectResources.frmRptTHD_PatientOralHygieneCode
            .Splits(0).DisplayColumns(maxCol + 14).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 15).Caption = ProjectResources.frmRptTHD_PatientCaries
            .Splits(0).DisplayColumns(maxCol + 15).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 16).Caption = ProjectResources.frmRptTHD_PatientMucousMembrane
            .Splits(0).DisplayColumns(maxCol + 16).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 17).Caption = ProjectResources.frmRptTHD_PatientPeriodontal
            .Splits(0).DisplayColumns(maxCol + 17).Width = 2 * MINCOLWIDTH

            .Columns(maxCol + 18).Caption = ProjectResources.frmRptTHD_PatientProtetics
            .Splits(0).DisplayColumns(maxCol + 18).Width = 2 * MINCOLWIDTH

            .Columns(maxColLibretto).Caption = ProjectResources.frmRptTHD_PatientOralAssessmentPerformed
            .Splits(0).DisplayColumns(maxColLibretto).Width = 2 * MINCOLWIDTH

            ' Every display column is hidden first, so only the explicit list below ends up
            ' visible and any other column stays hidden unless it is added there. This loop must
            ' stay ahead of the reveals, or it would hide them again.
            For Each Col As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
                Col.Visible = False
            Next


            ' These reveals rebuild the visible set from nothing after the loop, one listed column
            ' at a time.
            .Splits(0).DisplayColumns(2).Visible = True
            .Splits(0).DisplayColumns(3).Visible = True
            .Splits(0).DisplayColumns(8).Visible = True
            .Splits(0).DisplayColumns(maxCol).Visible = True
            .Splits(0).DisplayColumns(maxCol + 4).Visible = True
            .Splits(0).DisplayColumns(maxCol + 5).Visible = True
            .Splits(0).DisplayColumns(maxCol + 6).Visible = True
            .Splits(0).DisplayColumns(maxCol + 7).Visible = True
            .Splits(0).DisplayColumns(maxCol + 8).Visible = True
            .Splits(0).DisplayColumns(maxCol + 9).Visible = True
            .Splits(0).DisplayColumns(maxCol + 10).Visible = True
            .Splits(0).DisplayColumns(maxCol + 11).Visible = True
            .Splits(0).DisplayColumns(maxCol + 12).Visible = True
            .Splits(0).DisplayColumns(maxCol + 13).Visible = True
            .Splits(0).DisplayColumns(maxCol + 14).Visible = True
            .Splits(0).DisplayColumns(maxCol + 15).Visible = True
            .Splits(0).DisplayColumns(maxCol + 16).Visible = True
            .Splits(0).DisplayColumns(maxCol + 17).Visible = True
            .Splits(0).DisplayColumns(maxCol + 18).Visible = True
            .Splits(0).DisplayColumns(maxColLibretto).Visible = True
            ' The name columns are only ever turned on here. If chkNavn is unchecked they stay
            ' hidden from the loop above, so no Else branch is needed.
            If chkNavn.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            End If

            ' These are the same split settings as in the Libretto grid, locking the positional
            ' layout against column dragging and column selection.
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False
            .Splits(0).ExtendRightColumn = True
            .Splits(0).AlternatingRowStyle = True
        End With
    End Sub

End Class
