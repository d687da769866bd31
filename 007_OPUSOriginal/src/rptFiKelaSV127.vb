' Fills an ActiveReports form layout by passing most of the base report's overridable text
' properties straight through to its text boxes, so values set through the base type appear on the
' page with no copy step. The language flag, page number and page count are kept in private fields
' instead and are read only when the report starts. On ReportStart the language flag chooses the
' path: either the fixed labels and help text are rewritten in Swedish, including the page line,
' or only the page line is built with the default wording. Set these three values before running
' the report, because later changes do not redraw any label.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptFiKelaSV127
    Inherits Sv127Report

    ''' <summary>
    ''' Page number and page count default to 1, so a report that is never given page information
    ''' prints "1 (1)" in its page line.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        PageNumber = 1
        NumberOfPages = 1
        InitializeComponent()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The getter returns whatever text the box holds now, so a value read back is the displayed
    ''' text, not a parsed or checked date.
    ''' </summary>
    Public Overrides Property BirthDateString() As String
        Get
            Return txtBirthDate.Text
        End Get
        Set(ByVal Value As String)
            txtBirthDate.Text = Value
        End Set
    End Property

    Public Overrides Property PhoneNumber() As String
        Get
            Return txtTel.Text
        End Get
        Set(ByVal Value As String)
            txtTel.Text = Value
        End Set
    End Property

    Public Overrides Property Email() As String
        Get
            Return txtEmail.Text
        End Get
        Set(ByVal Value As String)
            txtEmail.Text = Value
        End Set
    End Property

    Public Overrides Property PatientName() As String
        Get
            Return txtPatName.Text
        End Get
        Set(ByVal Value As String)
            txtPatName.Text = Value
        End Set
    End Property

    Public Overrides Property DateAndCity() As String
        Get
            Return txtDateCity1.Text
        End Get
        Set(ByVal Value As String)
            txtDateCity1.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' This flag only takes effect in ReportStart; changing it after the report has started leaves
    ''' the labels as they are.
    ''' </summary>
    Public Overrides Property ShowInSwedish() As Boolean
        Get
            Return _ShowInSwedish
        End Get
        Set(ByVal Value As Boolean)
            _ShowInSwedish = Value
        End Set
    End Property
    Private _ShowInSwedish As Boolean

    ''' <summary>
    ''' The value is not range checked, and zero or negative numbers are printed as given. For
    ''' example, PageNumber 2 and NumberOfPages 3 produce "Sivu 2 (3)", or "Sida 2 (3)" in Swedish.
    ''' </summary>
    Public Overrides Property PageNumber() As Integer
        Get
            Return _PageNumber
        End Get
        Set(ByVal Value As Integer)
            _PageNumber = Value
        End Set
    End Property
    Private _PageNumber As Integer

    Public Overrides Property NumberOfPages() As Integer
        Get
            Return _NumberOfPages
        End Get
        Set(ByVal Value As Integer)
            _NumberOfPages = Value
        End Set
    End Property
    Private _NumberOfPages As Integer

#End Region

#Region "Methods"

    ''' <summary>
    ''' Only one branch sets the page line. The Swedish path sets it at the end of
    ''' TranslateToSwedish, and the other path leaves every other label with the text from the
    ''' layout.
    ''' </summary>
    Private Sub rptFiKelaSV127_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        If ShowInSwedish Then
            TranslateToSwedish()
        Else
            lblPageNumber.Text = "Sivu " & PageNumber & " (" & NumberOfPages & ")"
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

    End Sub

    ''' <summary>
    ''' Overwrites the layout's label text in place, using Chr(13) &amp; Chr(10) to break multi-line
    ''' labels. The data boxes filled through the properties are not touched, so field values set
    ''' before the report starts are kept.
    ''' </summary>
    Private Sub TranslateToSwedish()
        lblDocumentTitle.Text = "Ansökan" & Chr(13) & Chr(10) & "Sjukvårdskostnader som" & Chr(13) & Chr(10) & _
                                "uppkommit i Finland"
        lblFormNameUpper.Text = "SV 127r"
        lblHeaderTitle.Text = "Ansökningstid"
        lblHeaderText.Text = "6 månader från det att kostnaderna betalades."
        lblPart1Title.Text = "1" & Chr(13) & Chr(10) & _
                             "Uppgifter om" & Chr(13) & Chr(10) & "den sökande"
        lblPart1TitleSubText.Text = "Person för vars" & Chr(13) & Chr(10) & "kostnader" & Chr(13) & Chr(10) & "ersättning söks."
        lblBirthDate.Text = "Personbeteckning"
        lblPatName.Text = "Förnamn och efternamn"
        lblTel.Text = "Telefonnummer"
        lblEmail.Text = "E-postadress"
        lblInfoPart1Text.Text = "FPA får adressuppgifterna från befolkningsdatasystemet."
        lblPart2Title.Text = "2" & Chr(13) & Chr(10) & _
                             "Kontonummer"
        lblInfoPart2Text.Text = "Ange den befullmäktigades kontonummer under punkt 5. Om ditt bankkonto är utländskt ska du också ange BIC-koden."
        lblPart3Title.Text = "3" & Chr(13) & Chr(10) & "Hur" & Chr(13) & Chr(10) & "kostnaderna" & Chr(13) & Chr(10) & "uppkom"
        lblCostsReason.Text = "Kostnaderna har föranletts av"
        lblWorkAccident.Text = "olycksfall i arbetet"
        lblTraficInjury.Text = "trafikskada"
        lblInsuranceCompany.Text = "Försäkringsbolagets namn"
        lblInfoPart3Text.Text = "Fyll också i blankett SV 143r, Utredning om olycksfall."
        lblPart4Title.Text = "4" & Chr(13) & Chr(10) & "Underskrift"
        lblPatAssure.Text = "Jag försäkrar att de uppgifter jag lämnat är riktiga."
        lblCityDate.Text = "Datum"
        lblSign.Text = "Underskrift av sökanden, dennes vårdnadshavare eller intressebevakare, en nära anhörig eller en annan person som primärt sköter sökandens angelägenheter samt" & Chr(13) & Chr(10) & "namnförtydligande och telefonnummer"
        lblAuthority.Text = "5" & Chr(13) & Chr(10) & "Fullmakt"
        lblAuthorityText.Text = "Jag befullmäktigar härmed nedan nämnda person eller arbetsgivare att lyfta min ersättning."
        lblProviderName.Text = "Den befullmäktigade personens namn och personbeteckning eller arbetsgivarens namn och FO-nummer"
        lblProviderAccountNumber.Text = "Den befullmäktigades kontonummer"
        lblProviderEmployerNameAndPhone.Text = "Arbetsgivarens ombuds namn och telefonnummer"
        lblProviderSignDate.Text = "Datum"
        lblProviderPatSign.Text = "Underskrift av sökanden eller av dennes vårdnadshavare eller intressebevakare samt" & Chr(13) & Chr(10) & _
            "namnförtydligande "
        ' The box is cleared before lines are appended, so a second call replaces the text instead
        ' of doubling it. Every paragraph ends in a line break, including the last one, which
        ' leaves an empty line at the end.
        With TextBox1
            .Text = ""
            .Text &= "Till din ansökan ska du bifoga" & Chr(13) & Chr(10)
            .Text &= "– utredningar om behandling som getts av läkare eller tandläkare." & Chr(13) & Chr(10)
            .Text &= "– undersöknings- och behandlingsordinationer och utredningar över de behandlingar som utförts på basis av dem." & Chr(13) & Chr(10)
            .Text &= "Om du behöver kopior av utredningarna ska du själv ta kopiorna innan du lämnar in ansökan till FPA eller arbetsplatskassan." & Chr(13) & Chr(10)
            .Text &= "Om du får vård på ett offentligt sjukhus eller åldringshem kan du inte få ersättning för sjukvårdskostnader som uppkommit under den här tiden." & Chr(13) & Chr(10)
            .Text &= "Ansök om ersättning för resekostnaderna på nätet (www.fpa.fi/etjanst) eller med blankett SV 4r Ansökan om reseersättning." & Chr(13) & Chr(10)
            .Text &= "Ansök om ersättning för sjukvårdskostnader som uppkommit utomlands med blankett SV 128r Ansökan – Sjukvårdskostnader som uppkommit utomlands." & Chr(13) & Chr(10)

        End With

        lblFormNameLower.Text = "SV 127r 10.15"
        lblURL.Text = "www.fpa.fi"
        ' Uses the same "word number (count)" pattern as the default branch in ReportStart, so
        ' both languages show the page position the same way.
        lblPageNumber.Text = "Sida " & PageNumber & " (" & NumberOfPages & ")"

    End Sub
#End Region

End Class
