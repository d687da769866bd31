' Prints a two-part prescription form through an ActiveReports report, with its wording in either
' Swedish or Finnish depending on the public bSwedish flag. When the report starts, Translate
' overwrites the designer captions with Swedish text if the flag is set. In either language it
' also replaces the rich-text notice with an RTF string built in code. Each page header format
' then sets the title and part labels from the page number, so page 1 prints as the prescription
' and every later page as the copy. The flag must be assigned before the report runs, because the
' start handler and every header format both read it.
Imports OPUS.Original
#Region "Imports statements"

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Imports System.ComponentModel

#End Region

Namespace Global.OPUS.Original
Partial Public Class rptFPrescription
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Language switch read at report start and at each page header. False, the default, takes the
    ''' Finnish path, so callers wanting Swedish must set it before running the report.
    ''' </summary>
    Public bSwedish As Boolean

    ''' <summary>
    ''' Builds the designer layout, then narrows the page margins. The values are single-precision
    ''' inches, as the suffix and the comments show.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        'Do not modify it using the code editor.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call on the Active Report.
        Me.PageSettings.Margins.Left = 0.2! 'inches
        Me.PageSettings.Margins.Top = 0.55! 'inches
        Me.PageSettings.Margins.Right = 0.0! 'inches
        Me.PageSettings.Margins.Bottom = 0.2! 'inches
    End Sub

    ''' <summary>
    ''' ReportStart runs once before any section formats, so the captions and the RTF notice are in
    ''' place before the first page header is formatted.
    ''' </summary>
    Private Sub rptFPrescription_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
#Region "Translate"
        Translate()
#End Region
    End Sub

    ''' <summary>
    ''' Only the Swedish branch changes labels. The Finnish branch sets only the RTF notice, so
    ''' Finnish captions are whatever InitializeComponent left.
    ''' </summary>
    Private Sub Translate()
        If bSwedish Then
            ' The title and part label set here are overwritten by PageHeader_Format on every
            ' page, so they act only as starting values.
            Label73.Text = "RECEPT"
            Label74.Text = "Del 1"

            ' Each caption goes to two controls, a named one and a numbered twin, and both must be
            ' updated when a wording changes.
            lblName.Text = "Patientens namn"
            Label54.Text = "Patientens namn"
            lblDateOfBirth.Text = "Födelsedatum"
            Label55.Text = "Födelsedatum"
            lblWeight.Text = "Pat under 12 år: vikt"
            Label56.Text = "Pat under 12 år: vikt"
            lblCategory.Text = "Förskrivningen gäller"
            Label57.Text = "Förskrivningen gäller"
            lblInsuranceCompany.Text = "Arbetsgivarens och försäkringsbolagets namn (ifylls vid olycksfall i arbete)"
            Label58.Text = "Arbetsgivarens och försäkringsbolagets namn (ifylls vid olycksfall i arbete)"

            chkUse0.Text = "behandling av sjukdom"
            chkUse2.Text = "behandling av sjukdom"

            chkUse1.Text = "annat"
            chkUse3.Text = "annat"

            Rec1Label.Text = "1 Rec. Läkemedel, styrka, mängd eller behandlingstid, dosering och ändamål"
            Label59.Text = "1 Rec. Läkemedel, styrka, mängd eller behandlingstid, dosering och ändamål"

            PricingLabel.Text = "Taxering"
            Label61.Text = "Taxering"

            Rec2Label.Text = "2 Rec."
            Label60.Text = "2 Rec."

            SecialMedicineLabel.Text = "MOTIVERINGAR FÖR SF-ERSÄTTNING FÖR SEPARAT LISTADE LÄKEMEDEL SOM KRÄVER UTREDNING"
            Label68.Text = "MOTIVERINGAR FÖR SF-ERSÄTTNING FÖR SEPARAT LISTADE LÄKEMEDEL SOM KRÄVER UTREDNING"

            chkInsurance1_1.Text = "1 Rec."
            chkInsurance2_1.Text = "1 Rec."

            chkInsurance1_2.Text = "2 Rec."
            chkInsurance2_2.Text = "2 Rec."

            LocationTimeLabel.Text = "Ort, datum och underskrift"
            Label65.Text = "Ort, datum och underskrift"

            SVStampLabel.Text = "Namnförtydligande och identifikationskod"
            Label66.Text = "Namnförtydligande och identifikationskod"

            SignatureLabel.Text = "Kontaktinformation"
            Label64.Text = "Kontaktinformation"

            WarningLabel.Text = "ANTECKNINGAR OM EXPEDITION  FÅR EJ TÄCKAS"

            ' All eight controls in each group get the same text. The order of names differs
            ' between groups, so editing a group means checking every control it lists.
            Label10.Text = "Tas ut 1"
            Label14.Text = "Tas ut 1"
            Label18.Text = "Tas ut 1"
            Label35.Text = "Tas ut 1"
            Label22.Text = "Tas ut 1"
            Label26.Text = "Tas ut 1"
            Label30.Text = "Tas ut 1"
            Label38.Text = "Tas ut 1"

            Label11.Text = "Tas ut 2"
            Label15.Text = "Tas ut 2"
            Label19.Text = "Tas ut 2"
            Label36.Text = "Tas ut 2"
            Label23.Text = "Tas ut 2"
            Label39.Text = "Tas ut 2"
            Label31.Text = "Tas ut 2"
            Label27.Text = "Tas ut 2"

            Label12.Text = "Ej uttaget 1"
            Label16.Text = "Ej uttaget 1"
            Label20.Text = "Ej uttaget 1"
            Label37.Text = "Ej uttaget 1"
            Label24.Text = "Ej uttaget 1"
            Label28.Text = "Ej uttaget 1"
            Label32.Text = "Ej uttaget 1"
            Label40.Text = "Ej uttaget 1"

            Label13.Text = "Ej uttaget 2"
            Label21.Text = "Ej uttaget 2"
            Label17.Text = "Ej uttaget 2"
            Label34.Text = "Ej uttaget 2"
            Label25.Text = "Ej uttaget 2"
            Label29.Text = "Ej uttaget 2"
            Label33.Text = "Ej uttaget 2"
            Label41.Text = "Ej uttaget 2"

            RenvalLabel.Text = "ANTECKNINGAR OM FÖRNYANDE"
            rep1RenLabel1.Text = "Rep. (läkemedlets namn)"
            Label43.Text = "Rep. (läkemedlets namn)"
            Label44.Text = "Rep. (läkemedlets namn)"
            Label45.Text = "Rep. (läkemedlets namn)"
            Label46.Text = "Rep. (läkemedlets namn)"
            Label47.Text = "Rep. (läkemedlets namn)"

            Label48.Text = "Ort och datum"
            Label49.Text = "Ort och datum"
            Label50.Text = "Ort och datum"

            ' Environment.NewLine splits this caption onto two lines inside the label.
            Label52.Text = "Underskrift, namnförtydligande och " & System.Environment.NewLine & "identifikationskod"
            Label51.Text = "Underskrift, namnförtydligande och " & System.Environment.NewLine & "identifikationskod"
            Label53.Text = "Underskrift, namnförtydligande och " & System.Environment.NewLine & "identifikationskod"

            Label81.Text = "SV 1r DATA 04.12 Av FPA godkännt datarecept 843r-54"
            Label82.Text = "SV 1r DATA 04.12 Av FPA godkännt datarecept 843r-54"

            With RichEdit1
                ' The text is built in order below. The final "=" replaces the RTF loaded from
                ' resources.
                Dim sRtf As String = "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 \fs16 Närmare upplysningar om behandlingen av uppgifterna på detta recept ges i respektive fall av det apotek som tagit emot receptet, Folkpensions- \par"
                ' Each later fragment is its own brace group that repeats the font and size and
                ' ends with \par, so each one starts a new line. Words inside \b groups print in
                ' bold.
                sRtf &= "{\f0 \fs16 anstalten eller arbetsplatskassan.\par}"
                sRtf &= "{\f0 \fs16 Visa upp {\b FPA-kortet} på apoteket. För läkemedel som inhandlats på en och samma gång betalas ersättning för högst {\b 3 månaders} behandling. Receptet\par}"
                sRtf &= "{\f0 \fs16 är giltigt {\b ett år} från förskrivnings- eller förnyandedagen.\par}"
                sRtf &= "{\f0 \fs16 Om Ni är missnöjd med den sjukförsäkringsersättning som apoteket dragit av på läkemedlets pris kan Ni söka ändring. Ni ska då be Folkpensions- \par}"
                sRtf &= "{\f0 \fs16anstalten eller arbetsplatskassan om ett skriftligt beslut inom 6 månader från det Ni köpte läkemedlet.\par}"
                ' This closing brace matches the one opened with \rtf1. Without it the RTF would
                ' be unbalanced.
                .RTF = sRtf & "}"

            End With
        Else
            With RichEdit1
                ' The Finnish notice is built fragment for fragment like the Swedish one, so
                ' layout changes must be made in both blocks.
                Dim sRtf As String = "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 \fs16 Lääkemääräyksen vastaanottanut apteekki, Kela ja työpaikkakassa antavat kukin omalta osaltaan lisätietoja tässä lääkemääräyksessä \par"
                sRtf &= "{\f0 \fs16 olevien tietojen käsittelystä.\par}"
                sRtf &= "{\f0 \fs16 Esittäkää {\b Kela-kortti} apteekissa. Samalla kertaa ostetuista lääkkeistä korvataan enintään {\b 3 kuukauden} hoitoaikaa vastaava määrä. Lääkemääräys on\par}"
                sRtf &= "{\f0 \fs16 voimassa {\b vuoden} sen määräämis- tai uusimispäivästä lukien.\par}"
                sRtf &= "{\f0 \fs16 Jos olette tyytymätön apteekin lääkkeen hinnasta vähentämään sairausvakuutuslain mukaiseen korvaukseen, voitte pyytää muutoksenhakua varten \par}"
                sRtf &= "{\f0 \fs16 kirjallisen päätöksen Kelasta tai työpaikkakassasta 6 kuukauden kuluessa lääkkeen ostamisesta.\par}"
                .RTF = sRtf & "}"
            End With
        End If

    End Sub

    ''' <summary>
    ''' Format fires for each page's header, so the title is chosen per page from PageNumber, which
    ''' starts at 1.
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        If bSwedish Then
            If Me.PageNumber = 1 Then
                Label73.Text = "RECEPT"
                Label74.Text = "Del 1"
            Else
                Label73.Text = "KOPIA AV RECEPTET"
                Label1.Text = "för apoteket"
                Label74.Text = "Del 2"
            End If
        Else
            If Me.PageNumber = 1 Then
                Label73.Text = "LÄÄKEMÄÄRÄYS"
                Label74.Text = "Osa 1"
            Else
                Label73.Text = "LÄÄKEMÄÄRÄYKSEN JÄLJENNÖS"
                Label1.Text = "aptekkia varten"
                Label74.Text = "Osa 2"
            End If

        End If
    End Sub
End Class

End Namespace
