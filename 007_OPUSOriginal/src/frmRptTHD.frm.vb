Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports log4net
Imports OPUS.Global
Imports OPUS.Main
Imports Rallavik.BusinessLogic

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase



    Private Sub InitializeGroupAge()
        Select Case OpusLang()
            Case 0
                MinA = 0
                MaxA = 18
                MaxD = 20
                MinF = 21
                MaxF = 120
                ' GetMaxAgeD3 replaces the fixed 20, and MinF follows at MaxD + 1 so the D and F
                ' ranges stay contiguous. For example, a MaxD of 25 gives F as 26 to 120.
                If _isNorwayPublicSector Then
                    MaxD = GetMaxAgeD3()
                    MinF = MaxD + 1
                    MaxF = 120
                End If
                IndKull(0) = 3
                IndKull(1) = 5
                IndKull(2) = 12
                IndKull(3) = 18
                IndKull(4) = 15
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull15Opt.Top = 48
                Kull15Opt.Left = 0
                Kull18Opt.Top = 64
                Kull3Opt.Visible = True
                Kull15Opt.Visible = True
            Case 1
                MinA = 0
                MaxA = 19
                MinF = 20
                MaxF = 120
                IndKull(0) = 3
                IndKull(1) = 6
                IndKull(2) = 12
                IndKull(3) = 19
                ' For OpusLang 1 this cohort age depends on today's date, not a fixed value.
                IndKull(4) = AgeChild2011US(Today)
                Kull3Opt.Visible = True
                Kull3Opt.Top = 0
                Kull5Opt.Top = 16
                Kull12Opt.Top = 32
                Kull18Opt.Top = 48
                ' The 21-year option appears only from 2017 onwards.
                If Year(Today) >= 2017 Then
                    Kull21Opt.Top = 65                        '21 year option
                    Kull21Opt.Left = 0
                    Kull21Opt.Visible = True
                End If
                TaMedTobakk = True
                TaMedRisiko = True
                TaMedDMFS = True

                FraFilPB.Visible = False
                VisDMFSChk.CheckState = 1
            Case Else
                MinA = 0
                MaxA = 18
                MinF = 21
                MaxF = 120
                ' In this branch IndKull(4) and MaxD are not set here.
                IndKull(0) = 3
                IndKull(1) = 5
                IndKull(2) = 12
                IndKull(3) = 18
        End Select

    End Sub

    Private Sub AnnenAlderOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' CheckedChanged fires on both check and uncheck. Only the newly checked state moves focus
        ' to the age box with its text selected.
        If eventSender.Checked Then
            If AnnenAlderOpt.Checked Then
                AlderT.Focus()
                selText(AlderT)
            End If
        End If
    End Sub


    Private Sub chkNavn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' CheckState 1 is Checked. Unchecked and indeterminate both hide grid columns 4 and 5.
        If chkNavn.CheckState = 1 Then

            With C1TDBGrid1.Splits(0)
                .DisplayColumns.Item(4).Visible = True
                .DisplayColumns.Item(5).Visible = True
            End With

        Else

            With C1TDBGrid1.Splits(0)
                .DisplayColumns.Item(4).Visible = False
                .DisplayColumns.Item(5).Visible = False
            End With

        End If

    End Sub

    Private Sub frmRptTHD_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next
        ' A minimized form is skipped, since its client area has no usable size.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        Select Case SSTab.SelectedTab.Name
            ' Tab 0 is deliberately left out of resizing.
            Case _SSTab_TabPage0.Name
            Case _SSTab_TabPage1.Name
                ResizeC1TDBGrid(False)
            Case _SSTab_TabPage2.Name
                ' maxCol and maxColLibretto are the column counts passed to the grid resize. The
                ' Libretto grid uses 62, the others 43.
                ResizeC1TDBGrid(C1TDBGrid1, maxCol, False)
            Case _SSTab_TabPage3.Name
                ResizeC1TDBGrid(C1TDBGridLibretto, maxColLibretto, False)
            Case _SSTab_TabPage4.Name
                ResizeC1TDBGrid(C1TDBGridChild2011EPI, maxCol, False)
            Case _SSTab_TabPage5.Name
                ResizeC1TDBGrid(C1TDBGridChild2011US, maxCol, False)
            Case tabLagByClinic.Name
                ResizeLagByClinicGrid()
        End Select
    End Sub

    Private Sub BlankPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub FraFilPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SettHeading()
        Dim i As Boolean
        sHeading = LoadResString(4757) & " - " & LoadResString(4758) & ": " & objWkr.CompName
        ' The school part is added only when schools are listed.
        If Me.lstSchool.Items.Count > 0 Then
            sHeading = sHeading & " - " & LoadResString(4534) & ": " & CreateSchoolNamesString()
        End If
        If Not Me.btnLibrettoAllAges.Checked Then
            sHeading = sHeading & " - "
        End If
        i = True
        ' With Select Case True the first checked option wins, so the order of these cases decides
        ' the text if more than one is checked. If none is checked, no cohort text is added.
        Select Case i
            Case Kull3Opt.Checked
                sHeading = sHeading & Kull3Opt.Text
            Case Kull5Opt.Checked
                sHeading = sHeading & Kull5Opt.Text
            Case Kull12Opt.Checked
                sHeading = sHeading & Kull12Opt.Text
            Case Kull18Opt.Checked
                sHeading = sHeading & Kull18Opt.Text
            Case Kull21Opt.Checked
                sHeading = sHeading & Kull21Opt.Text
            Case AnnenAlderOpt.Checked
                sHeading = sHeading & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked
                sHeading = sHeading & KlasseOpt.Text & ": " & KlasseT.Text
            Case GruppeOpt.Checked
                sHeading = sHeading & GruppeOpt.Text & ": " & GruppeCbo.Text
        End Select
        ' Index 0, both sexes, adds nothing to the heading.
        Select Case cboKjonn.SelectedIndex
            Case 1
                sHeading = sHeading & " - Kön: M"
            Case 2
                sHeading = sHeading & " - Kön: K"
        End Select
        ' The date range is used only with optFromTom. Otherwise the heading takes the year chosen
        ' in cboYear.
        If optFromTom.Checked Then
            sHeading = sHeading & " - " & LoadResString(4669) & ": " & CStr(_cboDato_0.Value) & " - " & CStr(_cboDato_1.Value)
        Else
            sHeading = sHeading & " - " & LoadResString(4522) & ": " & cboYear.Text
        End If

    End Sub
End Class
