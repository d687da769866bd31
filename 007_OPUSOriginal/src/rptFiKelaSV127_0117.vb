' Fills the fields of a fixed-layout form report built with ActiveReports and can switch its
' printed text to Swedish. The caller creates the report, sets the overridden properties and then
' runs it. The text properties read and write the designer's text boxes directly, so their values
' go straight onto the page. ShowInSwedish, PageNumber and NumberOfPages are only kept in fields
' and are read once, in the ReportStart handler. That handler either rewrites every static label
' in Swedish or just builds the default page label.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptFiKelaSV127_0117
    Inherits Sv127Report

    ''' <summary>
    ''' Read only at ReportStart, so it must be set before the report runs to have any effect.
    ''' </summary>
    Private _ShowInSwedish As Boolean
    Private _PageNumber As Integer
    Private _NumberOfPages As Integer

    ''' <summary>
    ''' Page values start at 1 so that a report whose caller never sets them prints "1 (1)". They
    ''' are plain fields, so assigning them before InitializeComponent is allowed, unlike the text
    ''' properties, which need the designer's controls to exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        PageNumber = 1
        NumberOfPages = 1
        InitializeComponent()
    End Sub

    Public Overrides Property ShowInSwedish() As Boolean
        Get
            Return _ShowInSwedish
        End Get
        Set(ByVal value As Boolean)
            _ShowInSwedish = value
        End Set
    End Property

    ''' <summary>
    ''' This and the following text properties have no backing field: the control's Text is the
    ''' stored value. They can only be used after the constructor has run InitializeComponent.
    ''' </summary>
    Public Overrides Property BirthDateString() As String
        Get
            Return txtBirthDate.Text
        End Get
        Set(ByVal value As String)
            txtBirthDate.Text = value
        End Set
    End Property

    Public Overrides Property Email() As String
        Get
            Return txtEmail.Text
        End Get
        Set(ByVal value As String)
            txtEmail.Text = value
        End Set
    End Property

    Public Overrides Property PhoneNumber() As String
        Get
            Return txtTel.Text
        End Get
        Set(ByVal value As String)
            txtTel.Text = value
        End Set
    End Property

    Public Overrides Property PatientName() As String
        Get
            Return txtPatName.Text
        End Get
        Set(ByVal value As String)
            txtPatName.Text = value
        End Set
    End Property

    Public Overrides Property DateAndCity() As String
        Get
            Return txtDateCity1.Text
        End Get
        Set(ByVal value As String)
            txtDateCity1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Writes to the authorized person's city box in part 5, not to any applicant field.
    ''' </summary>
    Public Overrides Property City() As String
        Get
            Return txtAuthorizedPersonCity.Text
        End Get
        Set(ByVal value As String)
            txtAuthorizedPersonCity.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Like City, this belongs to the authorized person's address block in part 5.
    ''' </summary>
    Public Overrides Property PostalCode() As String
        Get
            Return txtAuthorizedPersonPostalCode.Text
        End Get
        Set(ByVal value As String)
            txtAuthorizedPersonPostalCode.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Used only for the page label, which is built once at report start. It does not follow the
    ''' pages the engine actually renders.
    ''' </summary>
    Public Overrides Property PageNumber() As Integer
        Get
            Return _PageNumber
        End Get
        Set(ByVal value As Integer)
            _PageNumber = value
        End Set
    End Property

    Public Overrides Property NumberOfPages() As Integer
        Get
            Return _NumberOfPages
        End Get
        Set(ByVal value As Integer)
            _NumberOfPages = value
        End Set
    End Property

    ''' <summary>
    ''' Runs once before any section is formatted, so every property must be set beforehand. For
    ''' example, PageNumber 2 and NumberOfPages 3 give "Sivu 2 (3)", or "Sida 2 (3)" when
    ''' ShowInSwedish is True.
    ''' </summary>
    Private Sub rptFiKelaSV127_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        If ShowInSwedish Then
            TranslateToSwedish()
        Else
            ' In the default path only the page label is built. Every other label keeps the text
            ' it was given in the designer.
            lblPageNumber.Text = "Sivu " & PageNumber & " (" & NumberOfPages & ")"
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

    End Sub


    ''' <summary>
    ''' Overwrites the designer texts of the labels in place and also swaps the logo image for a
    ''' resource. Running it again gives the same result, because it assigns values rather than
    ''' appending to them.
    ''' </summary>
    Private Sub TranslateToSwedish()
        PictureLogo.Image = My.Resources.FPALogo

        lblWebSite.Text = "Närmare information www.fpa.fi/sjuk"

        lblCustServicePhone.Text = "Om du har frågor kan du ringa vår telefontjänst" & vbCrLf & _
        "www.fpa.fi/servicenummer"

        lblContactMail.Text = "Fyll i ansökan noggrant och kontrollera att alla" & vbCrLf & _
        "nödvändiga bilagor finns med." & vbCrLf & _
        "Om vi behöver ytterligare uppgifter kontaktar vi dig." & vbCrLf & _
        "du kan skicka in ansökan och bilagorna per post" & vbCrLf & _
        "www.fpa.fi/ postadresser"

        lblDocumentTitle.Text = "Ansökan" & vbCrLf & _
        "Sjukvårdskostnader som" & vbCrLf & _
        "uppkommit i Finland"

        lblFormNameUpper.Text = "SV 127r"

        lblHeaderTitle.Text = "Ansökningstid"

        lblHeaderText.Text = "6 månader från det att kostnaderna betalades."

        ' Part titles put the number and the heading on separate lines with vbCrLf, so each title
        ' fits its narrow left column.
        lblPart1Title.Text = "1" & vbCrLf & _
        "Uppgifter om" & vbCrLf & _
        "den sökande"

        lblPart1TitleSubText.Text = "Person för vars" & vbCrLf & _
        "kostnader" & vbCrLf & _
        "ersättning söks."

        lblBirthDate.Text = "Personbeteckning"

        lblPatName.Text = "Efternamn och förnamn"

        lblTel.Text = "Telefonnummer"

        lblEmail.Text = "E-postadress"

        lblInfoPart1Text.Text = "FPA får adressuppgifterna från befolkningsdatasystemet."

        lblPart2Title.Text = "2" & vbCrLf & _
        "Kontonummer"

        lblInfoPart2Text.Text = "Ange den befullmäktigades kontonummer under punkt 5. " & _
        "Om ditt bankkonto är utländskt ska du också ange BIC-koden."

        lblPart3Title.Text = "3" & vbCrLf & _
         "Hur" & vbCrLf & _
         "kostnaderna" & vbCrLf & _
         "uppkom"

        lblCostsReason.Text = "Kostnaderna har föranletts av"

        lblWorkAccident.Text = "olycksfall i arbetet"

        lblTraficInjury.Text = "trafikskada"

        lblInsuranceCompany.Text = "Försäkringsbolagets namn"

        lblInfoPart3Text.Text = "Fyll också i blankett SV 143r, Utredning om olycksfall."

        lblPart4Title.Text = "4" & vbCrLf & _
        "Underskrift"

        lblPatAssure.Text = "Jag försäkrar att de uppgifter jag lämnat är riktiga."

        lblCityDate.Text = "Datum"

        lblSign.Text = "Underskrift av sökanden, dennes vårdnadshavare eller intressebevakare, " & _
                      "en nära anhörig eller en annan person som primärt sköter sökandens " & _
                      "angelägenheter samt" & vbCrLf & _
        "namnförtydligande och telefonnummer"

        lblAuthority.Text = "5" & vbCrLf & _
        "Fullmakt"

        lblAuthorityText.Text = "Jag befullmäktigar härmed nedan nämnda person eller arbetsgivare att lyfta min ersättning."

        lblProviderName.Text = "Den befullmäktigade personens namn och personbeteckning eller arbetsgivarens namn och FO-nummer"

        lblProviderAccountNumber.Text = "Den befullmäktigades kontonummer"

        lblProviderEmployerNameAndPhone.Text = "Arbetsgivarens ombuds namn och telefonnummer"

        lblProviderSignDate.Text = "Datum"

        lblProviderPatSign.Text = "Underskrift av sökanden eller av dennes vårdnadshavare eller " & _
                             "intressebevakare samt" & vbCrLf & _
         "namnförtydligande"

        lblAuthorizedPersonAddress.Text = "Den befullmäktigade personens eller arbetsgivarens adress"

        lblCity.Text = "Postanstalt"
        lblPostalCode.Text = "Postnummer"

        ' The attachment instructions are rebuilt from empty on each call. Every sentence,
        ' including the last, ends with vbCrLf, so the box's text ends with a line break.
        With TextBox1

            .Text = ""

            .Text = .Text & "Till din ansökan ska du bifoga" & vbCrLf

            .Text = .Text & "– utredningar om behandling som getts av läkare eller tandläkare." & vbCrLf

            .Text = .Text & "– undersöknings- och behandlingsordinationer och utredningar över de behandlingar som utförts på basis av dem." & vbCrLf

            .Text = .Text & "Om du behöver kopior av utredningarna ska du själv ta kopiorna innan du lämnar in ansökan till FPA eller arbetsplatskassan." & vbCrLf

            .Text = .Text & "Om du får vård på ett offentligt sjukhus eller åldringshem kan du inte få ersättning för sjukvårdskostnader som uppkommit under den här tiden." & vbCrLf

            .Text = .Text & "Ansök om ersättning för resekostnaderna på nätet (www.fpa.fi/etjanst) eller med blankett SV 4r Ansökan – Reseersättning." & vbCrLf

            .Text = .Text & "Ansök om ersättning för sjukvårdskostnader som uppkommit utomlands med blankett SV 128r Ansökan – Sjukvårdskostnader som uppkommit utomlands." & vbCrLf

            .Text = .Text & "Ansök om ersättning för läkemedelskostnader som uppkommit i Finland med blankett SV 178r Ansökan – Läkemedelskostnader som uppkommit i Finland." & vbCrLf


        End With

        lblFormNameLower.Text = "SV 127r 01.17"

        lblURL.Text = "www.fpa.fi"

        ' Same format as the default label, but with the Swedish word, and it uses the same
        ' PageNumber and NumberOfPages values.
        lblPageNumber.Text = "Sida " & PageNumber & " (" & NumberOfPages & ")"
    End Sub


End Class
