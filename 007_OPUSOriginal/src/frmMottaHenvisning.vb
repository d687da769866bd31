' Records where an incoming referral, epicrise or referring dentist comes from and turns the
' chosen contact into one comma-separated line in MainOpus.GLBString. The caller sets FrmType
' between construction and showing; Load then sets the title and focus to match. A search button
' runs ReferralSearch, which loads the picked actor's name and address into the labels from either
' the Pasient or the Customer table. OKPB_Click builds the text from those labels with
' GtalsaNixText and closes with DialogResult.OK. In Sweden one combo box replaces the separate
' buttons and picks the actor type, and orthodontic cases also ask for a referral date.
Imports OPUS.Global

Friend Class frmMottaHenvisning
    Inherits OPUS.UI.General.frmBase

    Private _opusCountry As Main.OpusCountry = OpusGlobal.Instance().App.Country
    ''' <summary>
    ''' Follows the checkbox state through cboAddFielsToRemittance_CheckedChanged and is left public
    ''' so the caller can read it after the dialog closes.
    ''' </summary>
    Friend addFilesToRemittance As Boolean

    Public Enum FormType
        None = -1
        Referall = 0
        Epicrise
        ReferringDentist
    End Enum


    Private _frmType As FormType = FormType.None
    Public Property FrmType() As FormType
        Get
            Return _frmType
        End Get
        Set(ByVal Value As FormType)
            _frmType = Value
        End Set
    End Property

    ''' <summary>
    ''' Only pbSpes_Click assigns this, so after pbTnl or pbHyg it keeps whatever value it had
    ''' before. OKPB_Click reads it to decide whether the Referall text includes the address.
    ''' </summary>
    Private _referralType As Data.Main.ActorType

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translate must run before PrepareGui, because PrepareGui's combo selection replaces the
        ' pbSpes caption that Translate sets.
        Translate()

        'Default opptreden, dvs. MOTTA HENVISNING kan ha formtype = None ved avslutning fra rediger henvisning
        _frmType = FormType.Referall


        PrepareGui()
    End Sub

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmMottaHenvisning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Initialize()
        MainOpus.GLBLong = 0 ' Settes denne så ikke feil pasnr kan benyttes ved kopibrev, naui


    End Sub

    ''' <summary>
    ''' FormType.None matches no case, so the title stays as Translate set it and focus is not
    ''' moved.
    ''' </summary>
    Private Sub Initialize()
        Select Case _frmType

            Case FormType.Referall
                Me.Text = LoadResString(3041)
            Case FormType.Epicrise
                Me.Text = LoadResString(2284)
                pbSpes.Select()
            Case FormType.ReferringDentist
                Me.Text = LoadResString(2376)
                pbTnl.Select()
        End Select
    End Sub

    Private Sub frmMottaHenvisning_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Puts the form back to its default mode so a later use of the same instance starts as a
        ' referral unless the caller sets FrmType again.
        _frmType = FormType.Referall 'Default opptreden, dvs. MOTTA HENVISNING
    End Sub

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        Dim referralDateText As String

        ' A date is required only while the picker is shown, which is Sweden with orto set on both
        ' objWkr and objPas. Otherwise referralDateText stays Nothing and GtalsaNixText leaves it
        ' out.
        If dtpHenvisningsDato.Visible Then
            ' The date check runs before the form type is looked at, so a visible picker needs a
            ' date even for Epicrise, whose text never includes it.
            If dtpHenvisningsDato.Value Is Nothing Then
                UI.General.UserMessage.ShowWarning(My.Resources.frmMottaHenvisning_WarningMissingReferralDate)
                Exit Sub
            Else
                referralDateText = My.Resources.Journal_OrtoReferralDate & " " & CDate(dtpHenvisningsDato.Value).ToShortDateString()
            End If
        Else
            ' Clears any date so a hidden picker never carries a value out of the form.
            dtpHenvisningsDato.Value = Nothing
        End If

        ' If no contact has been loaded the click does nothing: no message is shown and the dialog
        ' stays open.
        If lNavn.Text.Trim.Length > 0 Then
            Select Case _frmType

                Case FormType.Referall
                    ' A health center referral gets only the title and name, with no address or
                    ' date.
                    If _referralType = Data.Main.ActorType.HealthCenter Then
                        MainOpus.GLBString = LoadResString(3049) & " " & lNavn.Text
                    Else
                        MainOpus.GLBString = GtalsaNixText(LoadResString(3049) & " " & lNavn.Text, lAdr1.Text, lPostnr.Text, lPoststed.Text, referralDateText)
                    End If

                    'Journal fra tekst fra henvisning (fane henvisning)

                Case FormType.Epicrise
                    Dim title As String = LoadResString(3051) & " " & lNavn.Text
                    Dim address1 As String = lAdr1.Text
                    Dim postalCode As String = lPostnr.Text
                    Dim city As String = lPoststed.Text
                    ' An empty date is passed, so the epicrise line never includes the referral
                    ' date.
                    Dim refDate As String = ""
                    MainOpus.GLBString = GtalsaNixText(title, address1, postalCode, city, refDate)


                    'Epikrise henvist fra frmReferral


                Case FormType.ReferringDentist
                    'Simulerer å ha fått tilbake en tannlege vha formtype ReferringDentist
                    MainOpus.GLBString = GtalsaNixText(LoadResString(2377) & " " & lNavn.Text, lAdr1.Text, lPostnr.Text, lPoststed.Text, referralDateText)

                    'Journal (eventuelt en brev til fra henvisende tannlege under henviser)
            End Select
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Joins the non-blank parts with ", ", in the order title, address, postal code, city, date,
    ''' and drops Nothing or whitespace-only parts. For example ("Title Name", "Street 1", "",
    ''' "Town", Nothing) gives "Title Name, Street 1, Town".
    ''' </summary>
    Private Function GtalsaNixText(ByVal title As String, ByVal address1 As String, ByVal postalCode As String,
                                            ByVal city As String, Optional ByRef referralDate As String = "") As String
        Dim jrnList As New List(Of String)()
        If Not String.IsNullOrWhiteSpace(title) Then
            jrnList.Add(title)
        End If
        If Not String.IsNullOrWhiteSpace(address1) Then
            jrnList.Add(address1)
        End If
        If Not String.IsNullOrWhiteSpace(postalCode) Then
            jrnList.Add(postalCode)
        End If
        If Not String.IsNullOrWhiteSpace(city) Then
            jrnList.Add(city)
        End If
        If Not String.IsNullOrWhiteSpace(referralDate) Then
            jrnList.Add(referralDate)
        End If

        Return String.Join(", ", jrnList)
    End Function

    Private Sub ReferralSearch(ByVal actorType As Data.Main.ActorType)
        Dim ret As Integer
        ret = OpenSearchWindow(Nothing, actorType, False, False, SearchType.Normal)
        ' ret is an Integer, so any nonzero result counts as success and a zero result leaves the
        ' labels unchanged.
        If ret Then
            ' Hygienist and health center actors are read from the Customer table. Every other
            ' type is read from Pasient.
            If actorType = Data.Main.ActorType.DentalHygienistCustomer Or actorType = Data.Main.ActorType.HealthCenter Then
                HentHenvTilHyg()
            Else
                HentHenvTil(actorType)
            End If
            ' Focus moves to OK so the loaded contact can be confirmed straight away.
            OKPB.Select()
        End If
    End Sub

    Private Sub pbTnl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTnl.Click
        ReferralSearch(Data.Main.ActorType.Dentist)
    End Sub

    Private Sub pbSpes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbSpes.Click
        Dim type As Data.Main.ActorType = Data.Main.ActorType.Specialist

        ' Outside Sweden this button always searches for specialists. In Sweden the combo index
        ' picks the type, and any index above 2, or -1, falls to HealthCenter.
        If _opusCountry = Main.OpusCountry.Sweden Then
            Select Case cobSpecialist.SelectedIndex
                Case 0 'Specialist
                    type = Data.Main.ActorType.Specialist
                Case 1 'Dentist
                    type = Data.Main.ActorType.Dentist
                Case 2 'Dental hygienist
                    type = Data.Main.ActorType.DentalHygienistCustomer
                Case Else 'Health Center
                    type = Data.Main.ActorType.HealthCenter

            End Select
        End If

        _referralType = type

        ReferralSearch(type)
    End Sub

    Private Sub pbHyg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbHyg.Click
        ReferralSearch(Data.Main.ActorType.DentalHygienistCustomer)
    End Sub

    ''' <summary>
    ''' Reads the actor id from MainOpus.GLBLong. Nothing is loaded unless that id is positive, and
    ''' Load resets it to 0.
    ''' </summary>
    Private Sub HentHenvTil(ByVal actorType As Data.Main.ActorType)
        Dim rs800 As ADODB.Recordset
        Dim referralRow1 As String = ""

        If MainOpus.GLBLong > 0 Then
            rs800 = AdoCon.Execute("Select pasient.Title, pasient.Fornavn, pasient.Navn, pasient.Adr1,pasient.Adr2,Pasient.postnr, Postadresseregister.Poststedsnavn FROM Pasient Left JOIN Postadresseregister ON Pasient.Postnr = Postadresseregister.Postnr where pasient.ID = " & MainOpus.GLBLong)

            If rs800.EOF = False Then
                Dim companyName As String = GetCompanyName()
                If Not String.IsNullOrWhiteSpace(companyName) Then
                    ' A company name registered for the same id goes first, joined to the person's
                    ' name with ", ".
                    referralRow1 = companyName + ", "
                End If

                If actorType = Data.Main.ActorType.HealthCenter Then
                    lNavn.Text = DataKonv.IkkeNull(rs800.Fields("Navn").Value)
                Else
                    lNavn.Text = referralRow1 & DataKonv.IkkeNull(rs800.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs800.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(rs800.Fields("Navn").Value)
                End If


                lAdr1.Text = DataKonv.IkkeNull(rs800.Fields("Adr1").Value)
                lAdr2.Text = DataKonv.IkkeNull(rs800.Fields("Adr2").Value)
                lPostnr.Text = DataKonv.IkkeNull(rs800.Fields("Postnr").Value)
                lPoststed.Text = DataKonv.IkkeNull(rs800.Fields("Poststedsnavn").Value)

                ' The recordset is closed whether or not a row was found.
                rs800.Close()

            Else
                UI.General.UserMessage.ShowError(LoadResString(3050))
                rs800.Close()
            End If
        End If
        rs800 = Nothing
    End Sub

    ''' <summary>
    ''' Builds the name line from company and person. Company "A" with person "B C" gives "A, B C";
    ''' a blank company gives "B C"; a blank person gives "A".
    ''' </summary>
    Private Sub HentHenvTilHyg()
        Dim rs800 As ADODB.Recordset
        Dim referralRow1 As String = ""

        If MainOpus.GLBLong > 0 Then
            rs800 = AdoCon.Execute("Select Title, FirstName, LastName, Address1, Address2, PostalCode, City FROM Customer where ActorID = " & MainOpus.GLBLong)

            If rs800.EOF = False Then
                Dim companyName As String = GetCompanyName().Trim
                ' Trim strips the spaces left at the ends when Title or LastName is empty.
                Dim personName As String = Trim(DataKonv.IkkeNull(rs800.Fields("Title").Value) & " " &
                                      DataKonv.IkkeNull(rs800.Fields("FirstName").Value) & " " &
                                      DataKonv.IkkeNull(rs800.Fields("LastName").Value))

                referralRow1 = companyName
                'Hvis det ikke er firma navn da benyttes personens navn
                If String.IsNullOrWhiteSpace(companyName) Then
                    referralRow1 = personName
                Else
                    'Sette bedriftens navnet først og deretter personens navn
                    If Not String.IsNullOrWhiteSpace(personName) Then
                        referralRow1 = companyName & ", " & personName
                    End If
                End If

                lNavn.Text = referralRow1
                lAdr1.Text = DataKonv.IkkeNull(rs800.Fields("Address1").Value)
                lAdr2.Text = DataKonv.IkkeNull(rs800.Fields("Address2").Value)
                lPostnr.Text = DataKonv.IkkeNull(rs800.Fields("PostalCode").Value)
                lPoststed.Text = DataKonv.IkkeNull(rs800.Fields("City").Value)

                rs800.Close()
            Else
                UI.General.UserMessage.ShowError(LoadResString(3050))
                rs800.Close()
            End If
        End If
        rs800 = Nothing
    End Sub

    ''' <summary>
    ''' Looks up MainActor with the same GLBLong id as the caller's query and returns "" when there
    ''' is no row, so callers can test it with IsNullOrWhiteSpace.
    ''' </summary>
    Private Function GetCompanyName() As String
        Dim rs As ADODB.Recordset
        rs = AdoCon.Execute("SELECT CompanyName FROM MainActor WHERE ActorID = " & MainOpus.GLBLong)
        If Not rs.EOF Then
            GetCompanyName = DataKonv.IkkeNull(rs.Fields("CompanyName").Value)
        Else
            GetCompanyName = ""
        End If
        rs.Close()
    End Function

    Overrides Sub Translate()
        ' A failed resource lookup is only traced, so construction continues with whatever
        ' captions were already set.
        Try
            Me.Text = LoadResString(3041)
            Frame2.Text = LoadResString(3042)

            ' The dentist button has different wording when the application's minor type is
            ' Tannlege.
            If OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Tannlege Then
                pbTnl.Text = UI.General.Properties.Resources.ResText_DentistDoctor
            Else
                pbTnl.Text = LoadResString(3043)
            End If

            pbHyg.Text = UI.General.Properties.Resources.ResText_GetDentalHygienistCustomer
            pbSpes.Text = LoadResString(3044)

            Label4(0).Text = LoadResString(3045)
            Label3(0).Text = LoadResString(3046)
            Label2(0).Text = LoadResString(3047)
            Label1(0).Text = LoadResString(3048)

            AvbrytPB.Text = LoadResString(2)

            OKPB.Text = LoadResString(3)

            cboAddFielsToRemittance.Text = My.Resources.frmMottaHenvisning_btnAddFiles
            lblHenvisningsDato.Text = My.Resources.Journal_OrtoReferralDate
        Catch ex As Exception
            Trace.WriteLine("Error: " & ex.Message)
        End Try

    End Sub

    Private Sub cboAddFielsToRemittance_CheckedChanged(sender As Object, e As EventArgs) Handles cboAddFielsToRemittance.CheckedChanged
        If cboAddFielsToRemittance.Checked Then
            addFilesToRemittance = True
        Else
            addFilesToRemittance = False
        End If
    End Sub

    Private Sub PrepareGui()
        ' Only Sweden changes the layout. Other countries keep the separate dentist, hygienist and
        ' specialist buttons and never show the date picker.
        If _opusCountry = Main.OpusCountry.Sweden Then
            pbTnl.Visible = False
            pbHyg.Visible = False

            ' The combo takes the hidden dentist button's place.
            cobSpecialist.Top = pbTnl.Top
            cobSpecialist.Visible = True
            cobSpecialist.Items.Clear()
            ' Items are added in the index order that pbSpes_Click and
            ' cobSpecialist_SelectedIndexChanged map to actor types, so all three must change
            ' together.
            cobSpecialist.Items.Add(My.Resources.frmMottaHenvisning_Specialist)
            cobSpecialist.Items.Add(My.Resources.frmMottaHenvisning_Dentist)
            cobSpecialist.Items.Add(My.Resources.frmMottaHenvisning_DentalHygienist)
            cobSpecialist.Items.Add(My.Resources.frmMottaHenvisning_HealthCenter)
            ' Setting the index raises SelectedIndexChanged, which gives pbSpes its Specialist
            ' caption.
            cobSpecialist.SelectedIndex = 0

            If objWkr.KjOrt AndAlso objPas.KjOrt Then 'Kun orto
                ' Stops a future date from being picked, and the picker starts empty so OKPB_Click
                ' demands an explicit choice.
                dtpHenvisningsDato.MaxDate = Today
                dtpHenvisningsDato.Value = Nothing
                lblHenvisningsDato.Visible = True
                dtpHenvisningsDato.Visible = True
            End If
        End If
    End Sub

    Private Sub cobSpecialist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cobSpecialist.SelectedIndexChanged
        ' Keeps the search button caption in step with the combo, using the same index order as
        ' pbSpes_Click.
        Select Case cobSpecialist.SelectedIndex
            Case 0 'Specialist
                pbSpes.Text = My.Resources.frmMottaHenvisning_GetSpecialist
            Case 1 'Dentist
                pbSpes.Text = My.Resources.frmMottaHenvisning_GetDentist
            Case 2 'Dental hygienist
                pbSpes.Text = My.Resources.frmMottaHenvisning_GetDentalHygienist
            Case Else 'Health Center
                pbSpes.Text = My.Resources.frmMottaHenvisning_GetHealthCenter
        End Select
    End Sub
End Class
