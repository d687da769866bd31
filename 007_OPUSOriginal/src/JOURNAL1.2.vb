Option Strict Off
Option Explicit On

Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module JOURNAL1
    ''' <summary>
    ''' The first index is the tooth number and the second is surface 1-5.
    ''' </summary>
    Public TArr(,) As Boolean



    ''' <summary>
    ''' Returns False for any code not listed here. Code 29400 counts only when OpusLang is 2.
    ''' </summary>
    Public Function RateUsesNoOf(ByVal lngKode As Integer) As Boolean
        Select Case lngKode
            Case 24100, 25200, 25500, 29393, 29350, 29330, 29394, 29395, 29396
                RateUsesNoOf = True
            Case 29400
                If OpusLang = 2 Then
                    RateUsesNoOf = True
                End If
            Case 24000, 24001, 24200, 24300, 25000
                RateUsesNoOf = True
        End Select
    End Function


    Public Function NoOfSurfaces(ByVal rs As ADODB.Recordset) As Short
        '   Returns the No of surfaces that a treatment concerns

        Dim lngSur As Short
        Dim i As Short

        On Error Resume Next

        For i = 1 To 5
            ' The surface flags are read from the fields Fl1 to Fl5 of the current record.
            If IkkeNullBool(rs.Fields("Fl" & CStr(i)).Value) Then lngSur += 1
        Next i

        ' A treatment with no surfaces ticked still counts as one surface, and all five ticked
        ' counts as four. The result is therefore always 1-4.
        If lngSur = 0 Then
            NoOfSurfaces = 1
        ElseIf lngSur = 5 Then
            NoOfSurfaces = 4
        Else ' 1-4 flater
            NoOfSurfaces = lngSur
        End If

    End Function



    ''' <summary>
    ''' this fn checks if any tooth Numbers in TArr (choosen from the tann01 screen) are choosen for
    ''' the specific treatment(Kode). At the same time it calculates the No of surfaces choosen on the first tooth
    ''' </summary>
    ''' <param name="HovedKode">The treatment code</param>
    ''' <returns>If a tooth is choosen or not</returns>
    Public Function ToothChoosen(ByRef HovedKode As Short) As Boolean

        Dim I As Short
        Dim X, Stat1 As Short
        Dim tAntFlater As Short

        Stat1 = 0

        Tannivå(HovedKode)

        ' The loop runs over every index from 11 to 88, including numbers that are not teeth. TArr
        ' must therefore be sized to at least (88, 5).
        For X = 11 To 88
            If TArr(X, 1) Or TArr(X, 2) Or TArr(X, 3) Or TArr(X, 4) Or TArr(X, 5) Then

                If HovedKode = 10200 Then
                    ' For code 10200, a selected tooth in positions 6-8 of any quadrant raises the
                    ' warning and clears the surfaces. The loop then stops, so no later tooth is
                    ' examined.
                    If X = 18 Or X = 17 Or X = 16 Or X = 28 Or X = 27 Or X = 26 Or X = 38 Or X = 37 Or X = 36 Or X = 48 Or X = 47 Or X = 46 Then
                        OPUS.UI.General.UserMessage.ShowWarning(String.Format(LoadResString(319), CStr(X)))
                        ResettFlater(True)
                        Exit For
                    Else
                        ' The first selected tooth already tagged "Prim" ends the loop without
                        ' marking a selection. Only teeth found before it can have set the result
                        ' to True.
                        If Journal.DefInstance.Status1.TnLTag(X) = "Prim" Then
                            Exit For
                        Else
                            GoTo TestBoolen
                        End If
                    End If
                Else
                    If HovedKode = 10100 Then
                        ' For code 10100, the first selected tooth already tagged "Perm" ends the
                        ' loop the same way. Any other code never stops early.
                        If Journal.DefInstance.Status1.TnLTag(X) = "Perm" Then
                            Exit For
                        End If
                    End If
                End If
TestBoolen:
                tAntFlater = 0
                For I = 1 To 5
                    If CBool(TArr(X, I)) Then
                        tAntFlater = tAntFlater + 1
                    End If
                Next I
                If Stat1 = 0 Then
                    Stat1 = tAntFlater
                End If

                ToothChoosen = True
            End If
        Next X
    End Function

    ' GetRightText is 022's OPUS.General.Functions.GetRightText, as the competing copy (JOURNAL1.6.vb) names it (s8).
    Public Function GetISO3950SiteText(ByVal site As ISO3950Site) As String
        Dim res As String
        ' The site value is padded to two digits. For example, a value of 3 gives "03 - " followed
        ' by the site text.
        res = VB6.Format(site, "00")

        Select Case site
            Case ISO3950Site.FM : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_00"))
            Case ISO3950Site.UA : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_01"))
            Case ISO3950Site.LA : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_02"))
            Case ISO3950Site.URS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_03"))
            Case ISO3950Site.UCS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_04"))
            Case ISO3950Site.ULS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_05"))
            Case ISO3950Site.LLS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_06"))
            Case ISO3950Site.LCS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_07"))
            Case ISO3950Site.LRS : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_08"))
            Case ISO3950Site.UR : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_10"))
            Case ISO3950Site.UL : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_20"))
            Case ISO3950Site.LL : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_30"))
            Case ISO3950Site.LR : res = res & " - " & OPUS.General.Functions.GetRightText(LoadResString("strISO3950_40"))
            ' The NA entry replaces the code prefix with its text alone. Unknown values give an
            ' empty string.
            Case ISO3950Site.NA : res = OPUS.General.Functions.GetRightText(LoadResString("strISO3950_None"))
            Case Else : res = ""
        End Select

        Return res
    End Function

    Public Sub FillcboISO3950Sites(ByVal cboArea As System.Windows.Forms.ComboBox, Optional ByVal showEmpty As Boolean = False)
        Dim idx As Integer

        ' Clearing first lets the picker be refilled without duplicating its entries.
        cboArea.Items.Clear()
        If showEmpty Then
            ' The empty choice comes first and carries -1 as item data, so callers can tell it
            ' apart from the real areas.
            idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.NA))
            VB6.SetItemData(cboArea, idx, -1)
        End If

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.FM))
        VB6.SetItemData(cboArea, idx, 0)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UA))
        VB6.SetItemData(cboArea, idx, 1)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LA))
        VB6.SetItemData(cboArea, idx, 2)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.URS))
        VB6.SetItemData(cboArea, idx, 3)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UCS))
        VB6.SetItemData(cboArea, idx, 4)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.ULS))
        VB6.SetItemData(cboArea, idx, 5)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LLS))
        VB6.SetItemData(cboArea, idx, 6)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LCS))
        VB6.SetItemData(cboArea, idx, 7)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LRS))
        VB6.SetItemData(cboArea, idx, 8)

        ' The item data follows the area codes: 0-8, then 10, 20, 30 and 40, with no 9.
        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UR))
        VB6.SetItemData(cboArea, idx, 10)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.UL))
        VB6.SetItemData(cboArea, idx, 20)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LL))
        VB6.SetItemData(cboArea, idx, 30)

        idx = cboArea.Items.Add(GetISO3950SiteText(ISO3950Site.LR))
        VB6.SetItemData(cboArea, idx, 40)

        ' This selects the empty entry when showEmpty is set, and FM otherwise.
        cboArea.SelectedIndex = 0
    End Sub
End Module
