' Lays out the libretto report grid on this form: it fills the footer row with totals, gives each
' column it uses a localized caption and a width, and shows or hides columns according to the
' form's checkboxes and the program language. Row counts arrive as arguments, while tooth and
' surface totals are read from the shared THStatBas object, so both must be computed before the
' call. Every column is addressed by a fixed index, so the grid must already hold at least 53
' columns. Columns the code does not name keep whatever caption, width and visibility they already
' had.
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.General
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Used as the index of the hidden NationalRegistryId column, not as a count of columns.
    ''' </summary>
    Private Const maxCol As Integer = 50
    ''' <summary>
    ''' Index of the highest column this method addresses, the self-perceived oral health column, so
    ''' the grid needs maxColLibretto + 1 = 53 columns for every index here to exist.
    ''' </summary>
    Private Const maxColLibretto As Integer = 52

    ' Setup translations etc...
    Private Sub TranslateLibrettoGrid(ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Int32)

        ' Local alias so the With block works on the libretto grid only; the ByRef counts are only
        ' read here, and each one becomes footer text through CStr.
        Dim C1TDGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = C1TDBGridLibretto
        With C1TDGrid

            ' Column 2's footer carries the row label, which is resource text plus a colon, so the
            ' totals to its right read as one summary line; column 3 then shows the patient count.
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(3).FooterText = CStr(Patients)
            .Columns(10).FooterText = CStr(Treated)
            .Columns(11).FooterText = CStr(TreatedReady)
            .Columns(6).FooterText = CStr(NoThanks)
            .Columns(7).FooterText = CStr(NotShowedUp)
            ' The tooth total adds all four counts, so DT=2, MT=3, FT=1, ST=4 gives 10; column 28
            ' below leaves out ST and would show 6 for the same values.
            .Columns(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)

            ' Columns 24 to 27 take ST, DT, MT and FT in that order, which differs from the order
            ' the fields are summed in above.
            .Columns(24).FooterText = CStr(THStatBas.ST)
            .Columns(25).FooterText = CStr(THStatBas.DT)
            .Columns(26).FooterText = CStr(THStatBas.MT)
            .Columns(27).FooterText = CStr(THStatBas.FT)

            .Columns(28).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)

            ' Columns 30 to 44 map one to one onto THStatBas fields; any column without a line
            ' here keeps the footer it already had.
            .Columns(30).FooterText = CStr(THStatBas.D0)
            .Columns(31).FooterText = CStr(THStatBas.D1)
            .Columns(32).FooterText = CStr(THStatBas.D2)
            .Columns(33).FooterText = CStr(THStatBas.D3)
            .Columns(34).FooterText = CStr(THStatBas.D4)
            .Columns(35).FooterText = CStr(THStatBas.D5)
            .Columns(36).FooterText = CStr(THStatBas.D6)
            .Columns(37).FooterText = CStr(THStatBas.D_F_APROX)
            .Columns(38).FooterText = CStr(THStatBas.D1_D2_APROX)
            .Columns(39).FooterText = CStr(THStatBas.DS)
            .Columns(40).FooterText = CStr(THStatBas.MS)
            .Columns(41).FooterText = CStr(THStatBas.FS)
            .Columns(42).FooterText = CStr(THStatBas.DMFS)
            .Columns(43).FooterText = CStr(THStatBas.FSa)
            .Columns(44).FooterText = CStr(THStatBas.DSa)


            ' Columns 0 and 1 hold record and patient IDs; width 0 here plus Visible = False
            ' further down keeps them out of view while their values stay in each row.
            .Columns(0).Caption = "RID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0
            .Columns(2).Caption = LoadResString(4864) 'Dates
            ' Widths are multiples of MINCOLWIDTH rounded by CInt; if MINCOLWIDTH were 40, column
            ' 2 would get 52 and column 3 would get 104.
            .Splits(0).DisplayColumns(2).Width = CInt(MINCOLWIDTH * 1.3)
            .Columns(3).Caption = LoadResString(4875) 'Pat/Prof/Elev/Student
            .Splits(0).DisplayColumns(3).Width = CInt(MINCOLWIDTH * 2.6)
            .Columns(4).Caption = LoadResString(4865) 'Pas.Desc.
            .Splits(0).DisplayColumns(4).Width = CInt(MINCOLWIDTH * 2.8)
            .Columns(5).Caption = LoadResString(4866) 'Pat. No.
            .Splits(0).DisplayColumns(5).Width = CInt(MINCOLWIDTH * 2.8)
            .Columns(6).Caption = LoadResString(4876) 'No thanks
            .Splits(0).DisplayColumns(6).Width = MINCOLWIDTH
            .Columns(7).Caption = LoadResString(4877) 'Did not show up
            .Splits(0).DisplayColumns(7).Width = MINCOLWIDTH
            .Columns(10).Caption = LoadResString(4896) 'Treated f.a
            .Splits(0).DisplayColumns(10).Width = CInt(MINCOLWIDTH * 1.8)
            .Columns(11).Caption = LoadResString(4878) 'Treated ready
            .Splits(0).DisplayColumns(11).Width = CInt(MINCOLWIDTH * 1.8)
            .Columns(12).Caption = LoadResString(4869) 'Non claim
            .Splits(0).DisplayColumns(12).Width = CInt(MINCOLWIDTH * 1.8)
            .Columns(13).Caption = LoadResString(4881) 'Assigned
            .Splits(0).DisplayColumns(13).Width = MINCOLWIDTH
            .Columns(14).Caption = LoadResString(4894) 'End of treatment
            .Splits(0).DisplayColumns(14).Width = MINCOLWIDTH
            .Columns(15).Caption = LoadResString(4747) 'Adult
            .Splits(0).DisplayColumns(15).Width = MINCOLWIDTH
            .Columns(16).Caption = LoadResString(4732) 'Child
            .Splits(0).DisplayColumns(16).Width = MINCOLWIDTH
            .Columns(17).Caption = LoadResString(4897) 'Adult Exprep.
            .Splits(0).DisplayColumns(17).Width = MINCOLWIDTH
            .Columns(19).Caption = LoadResString(7203) 'Estimert antall oppmøtekonsultasjoner
            .Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
            .Columns(23).Caption = LoadResString(4749) 'Total ant. tooth
            .Splits(0).DisplayColumns(23).Width = MINCOLWIDTH
            .Columns(24).Caption = LoadResString(4883) 'Deciduous
            .Splits(0).DisplayColumns(24).Width = MINCOLWIDTH
            .Columns(25).Caption = LoadResString(4884) 'Frontteeth
            .Splits(0).DisplayColumns(25).Width = MINCOLWIDTH
            .Columns(26).Caption = LoadResString(4885) 'Posterior teeth
            .Splits(0).DisplayColumns(26).Width = MINCOLWIDTH
            .Columns(27).Caption = LoadResString(4886) 'Permanent
            .Splits(0).DisplayColumns(27).Width = MINCOLWIDTH
            .Columns(28).Caption = LoadResString(4887) 'Permanent precent.
            .Splits(0).DisplayColumns(28).Width = MINCOLWIDTH
            .Columns(30).Caption = LoadResString(4750) 'Notused
            .Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
            .Columns(31).Caption = LoadResString(4751) 'Healhy
            .Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
            .Columns(32).Caption = LoadResString(4752) 'Small D
            .Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
            .Columns(33).Caption = LoadResString(4753) 'Medium D
            .Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
            .Columns(34).Caption = LoadResString(4759) 'Large D
            .Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
            .Columns(35).Caption = LoadResString(4755) 'Root
            .Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
            .Columns(36).Caption = LoadResString(4760) 'Crown
            .Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
            .Columns(37).Caption = LoadResString(4608) 'DFS - Aprox  tooth
            .Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
            .Columns(38).Caption = LoadResString(4761) 'DMF - Aprox  tooth
            .Splits(0).DisplayColumns(38).Width = MINCOLWIDTH
            ' The DMF surface columns get literal captions instead of resource strings, so they
            ' read the same in every language.
            .Columns(39).Caption = "DS" 'DMF - Decay
            .Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
            .Columns(40).Caption = "MS" 'DMF - Missing
            .Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
            .Columns(41).Caption = "FS" 'DMF - Filled
            .Splits(0).DisplayColumns(41).Width = MINCOLWIDTH
            .Columns(42).Caption = "DMFS" 'DMF - Total
            .Splits(0).DisplayColumns(42).Width = MINCOLWIDTH
            ' Column 46 reuses the resource text from column 2's caption, so both headers read
            ' alike.
            .Columns(46).Caption = LoadResString(4864) 'Dates for export
            .Splits(0).DisplayColumns(46).Width = MINCOLWIDTH
            .Columns(43).Caption = "FS-a" 'FS approximal
            .Splits(0).DisplayColumns(43).Width = MINCOLWIDTH
            .Columns(44).Caption = "DS-a" 'DS approximal
            .Splits(0).DisplayColumns(44).Width = MINCOLWIDTH
            .Columns(47).Caption = "DFS" 'Glatte flater
            .Splits(0).DisplayColumns(47).Width = MINCOLWIDTH
            .Columns(48).Caption = "DFT" 'Fissurer
            .Splits(0).DisplayColumns(48).Width = MINCOLWIDTH

            .Columns(22).Caption = "BSI" 'basic periodontal examination
            .Splits(0).DisplayColumns(22).Width = MINCOLWIDTH


            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False

            ' The name checkbox decides whether columns 4 and 5 appear; their widths are set above
            ' whatever the checkbox state.
            If chkNavn.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            Else

                .Splits(0).DisplayColumns(4).Visible = False
                .Splits(0).DisplayColumns(5).Visible = False
            End If

            ' Column 14 gets a caption and width above but is always hidden here.
            .Splits(0).DisplayColumns(14).Visible = False
            ' Norwegian shows column 16 and hides column 35, and every other language does the
            ' reverse, so exactly one of the two is visible.
            Select Case OpusLang
                Case PasLang.Norwegian
                    .Splits(0).DisplayColumns(16).Visible = True
                    .Splits(0).DisplayColumns(35).Visible = False
                Case Else
                    .Splits(0).DisplayColumns(16).Visible = False
                    .Splits(0).DisplayColumns(35).Visible = True
            End Select

            ' Columns 39 to 42 (DS, MS, FS, DMFS) follow the DMFS checkbox as a group; their
            ' footers are filled whatever the checkbox state.
            If VisDMFSChk.CheckState = CheckState.Checked Then
                .Splits(0).DisplayColumns(39).Visible = True
                .Splits(0).DisplayColumns(40).Visible = True
                .Splits(0).DisplayColumns(41).Visible = True
                .Splits(0).DisplayColumns(42).Visible = True
            Else
                .Splits(0).DisplayColumns(39).Visible = False
                .Splits(0).DisplayColumns(40).Visible = False
                .Splits(0).DisplayColumns(41).Visible = False
                .Splits(0).DisplayColumns(42).Visible = False
            End If
            ' Columns 47 to 50 get captions but stay hidden; column 49 and maxCol are named in
            ' English here rather than from resources.
            .Splits(0).DisplayColumns(47).Visible = False
            .Splits(0).DisplayColumns(48).Visible = False
            .Columns(49).Caption = "Age"
            .Splits(0).DisplayColumns(49).Visible = False

            .Columns(maxCol).Caption = "NationalRegistryId"
            .Splits(0).DisplayColumns(maxCol).Visible = False

            ' Captions for columns 51 and 52 come from the project resource class rather than
            ' LoadResString, and column 52 is given four times the minimum width.
            .Columns(51).Caption = ProjectResources.frmTannlanradex_TMDS
            .Splits(0).DisplayColumns(51).Width = MINCOLWIDTH

            .Columns(maxColLibretto).Caption = ProjectResources.frmTannlanradex_SelfPerceivedOralHealth
            .Splits(0).DisplayColumns(maxColLibretto).Width = MINCOLWIDTH * 4

            ' Setup for column ordering
            .Splits(0).AllowColMove = False
            ' With column moving and selecting turned off, the user cannot reorder the columns
            ' laid out above by index.
            .Splits(0).AllowColSelect = False

            ' Setup for autowidth
            .Splits(0).ExtendRightColumn = True
            ' ExtendRightColumn stretches the last visible column over any leftover width, and
            ' AlternatingRowStyle shades every other row.
            .Splits(0).AlternatingRowStyle = True

        End With

    End Sub

    Private Sub TranslateSymfoniGrid()

    End Sub

End Class
