' Handles a choice in the optType08 bill-type option group by reloading the form's panes for the
' selected type. The option's index becomes both the bill type (m_RegnType) and the distribution
' (m_Fordeling). The current InsuranceSystem picks which VisType, VisDatoer and VisData routines
' run. When DirekteOppgjor is set, the date list is filled first so the data loader can take the
' selected date. A shared tail then sets the rights option from the bill type or the patient's
' age, picks the first date for a new bill, and fills the treatment form.
Imports OPUS.UI.General
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code"
#End Region

#Region " Segment 1: Private Data "

#End Region

#Region "Pane_08"

#End Region



    ''' <summary>
    ''' Each selected bill type runs through this one handler; adding an InsuranceSystem value means
    ''' adding a Case below, or no type or data routine runs for it.
    ''' </summary>
    Private Sub optType08_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles optType08.CheckedChanged
        ' Switching options raises CheckedChanged on the option being cleared as well as on the
        ' new one, so only the newly checked option goes on; otherwise every reload would run
        ' twice.
        If Not eventSender.Checked Then Return
        ' The position in the optType08 control array is the bill type code used by every routine
        ' below.
        Dim Index As Short = optType08.GetIndex(eventSender)
        ' m_Fordeling starts equal to the bill type; the VisData routines take it, while the
        ' VisType and VisDatoer routines take m_RegnType.
        m_RegnType = Index
        m_Fordeling = m_RegnType
        ' Kun Frikort kan være valgbart for enkelte regningstyper.
        ' Sjekk derfor at frikort er tilgjengelig.
        Try
            ' chkFrikort08 is indexed the same way as optType08, so its checkbox for this type
            ' says whether frikort applies.
            UseFrikort = chkFrikort08(Index).Checked
        Catch ex As Exception
            ' Any failure reading the checkbox, such as a type with no matching checkbox, means
            ' frikort is not used.
            UseFrikort = False
        End Try

        ' Each case calls the type, date and data routines for its year. VisType08 serves IS2008,
        ' VisType09 serves IS2009 to IS2013, VisType14 serves IS2014, VisType15 serves IS2015 to
        ' IS2023, and VisType24 serves IS2024 onward.
        Select Case InsuranceSystem
            ' IS2008 only shows the type and its data; it loads no dates and sets no rights
            ' option.
            Case Norsk.OpusNInsuranceSystem.IS2008
                VisType08(m_RegnType)
                VisData08(m_RegnType)
            ' From here through IS2014 each case also sets the rights option and the starting date
            ' itself. The shared tail after the Select does that for the later systems.
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                VisType09(m_RegnType)
                ' With direct settlement the dates are listed before the data is loaded, because
                ' the data routine reads the selected date from lstDato.
                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    ' An empty date list passes an empty date string; the final True argument
                    ' still marks the load as direct settlement.
                    If lstDato.Items.Count > 0 Then
                        VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData09(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData09(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    ' Bill types 7 and 18 always take the second rights option, whatever the
                    ' patient's age.
                    optRettighet(1).Checked = True
                Else
                    ' If the birth date does not parse, neither rights option is changed and the
                    ' previous choice stays.
                    If IsDate(objPas.PasFDato) Then
                        ' DateDiff by year counts calendar-year changes rather than whole years
                        ' lived, so a patient born late in a year counts as one year older from
                        ' January. For example, a 19-year-old born in December counts as 20 in
                        ' January and gets option 1.
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        ' Only a new bill (RegnID 0) jumps to the first date. With an empty list,
                        ' setting index 0 throws, and the empty Catch lets the handler continue.
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                ' The treatment form is filled only for a new bill, so for a bill with a RegnID
                ' the form keeps its current contents.
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                ' Lets pending window messages, such as the repaint and selection events raised
                ' above, run before the handler returns.
                System.Windows.Forms.Application.DoEvents()
            ' IS2012 matches the IS2009–IS2011 case except that its data comes from VisData12.
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisType09(m_RegnType)

                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData12(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData12(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            ' IS2013 repeats the IS2012 steps with VisData13.
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisType09(m_RegnType)

                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData13(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData13(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            ' IS2014 switches to VisType14 and VisDatoer14, which takes an extra argument passed
            ' as True.
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisType14(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData14(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData14(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            ' From IS2015 on, the cases only show the type, dates and data. The rights option, the
            ' first date and the treatment form are handled after the Select.
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData15(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData15(m_Fordeling, InsuranceSystem, "", False)
                End If

            ' IS2016 uses the IS2015 type and date routines with VisData16.
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData16(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData16(m_Fordeling, InsuranceSystem, "", False)
                End If

            ' IS2017 to IS2019 follow the same pattern, each with its own VisData routine.
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData17(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData17(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2018 uses VisData18 with the shared type and date routines.
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData18(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData18(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2019 uses VisData19.
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData19(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData19(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' From IS2020 the dates come from VisDatoer14and20, which takes no fourth argument.
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData20(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData20(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2021 to IS2023 keep VisType15 and VisDatoer14and20 and change only the VisData
            ' routine.
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData21(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData21(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData22(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData22(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData23(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData23(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2024 onward shows the type with VisType24; dates still come from VisDatoer14and20.
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData24(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData24(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2025 repeats the IS2024 steps with VisData25.
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData25(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData25(m_Fordeling, InsuranceSystem, "", False)
                End If
            ' IS2026 repeats the IS2024 steps with VisData26.
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData26(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData26(m_Fordeling, InsuranceSystem, "", False)
                End If
        End Select
        ' IS2015 and IS2016 are named outright here because their Case blocks leave out the
        ' rights, first-date and form steps.
        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 OrElse InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 Then
            'Sett aktuelt pasientgodtgjørelse valg
            If m_RegnType = 7 Or m_RegnType = 18 Then
                optRettighet(1).Checked = True
            Else
                If IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                        optRettighet(0).Checked = True
                    Else
                        optRettighet(1).Checked = True
                    End If
                End If
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then lstDato.SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
            If RegnID = 0 Then FillNoBehForm(m_RegnType)
            System.Windows.Forms.Application.DoEvents()
        Else
            ' Other systems reach the same steps only when their numeric enum value is at least
            ' 201701. A system below that value whose Case omits the steps gets no rights option,
            ' first date or treatment-form fill.
            If CInt(InsuranceSystem) >= 201701 Then
                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    ' The same rule as inside the earlier cases: types 7 and 18 take option 1, and
                    ' other types go by the patient's age in DateDiff years.
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        ' As above, a failure on an empty date list is swallowed.
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                ' The form is refilled only for a new bill, after the data and rights option are
                ' set, so the fill sees the current choices.
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                ' Flushes queued UI events once all the updates for this selection are done.
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
    End Sub

End Class
