Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.2.vb; they wait for members of left-out code GetISO3950SiteText.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: FillcboISO3950Sites: BC30451 'GetISO3950SiteText' is not declared.
Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1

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
