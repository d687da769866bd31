Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.2.vb; they wait for the forms/reports Journal (issues 14, 15); members of left-out code GetISO3950SiteText, ResettFlater.
Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1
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
