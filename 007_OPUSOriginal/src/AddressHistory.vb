' Works out, for one customer and an optional printout date, which names and addresses go on a
' printout: the patient's own and those of the invoice recipient. The constructor hands everything
' to GetAdressHistory. That method first decides whether the patient was under 18 on the printout
' date (or now). It then takes the data either from the earliest CustomerHistory row registered
' after that date, or else from the current customer object plus an optional Guardian row. In the
' history path a guardian is the recipient only when the row's EconomicResp_ID equals one of its
' two guardian ids; otherwise the customer is both patient and recipient, and results are read
' through properties with private setters.
Imports System.Text
Imports OPUS.BusinessLogic.DA
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Common
Imports OPUS.Data.Main

Friend Class AddressHistory
    ''' <summary>
    ''' Age in whole years from which IsPatientMinor no longer counts the patient as a minor.
    ''' </summary>
    Private Const LegalMaturityAge As Integer = 18

#Region " Properties "
    Private _patientAddress1 As String
    Private _patientAddress2 As String
    Private _patientPostalCode As String
    Private _patientCity As String
    Private _patientName As String
    Private _patientPersonNumber As String
    Private _invoiceAdress1 As String
    Private _invoiceAdress2 As String
    Private _invoicePostalCode As String
    Private _invoiceCity As String
    Private _invoiceRecipientName As String
    ''' <summary>
    ''' Stays False unless a guardian is chosen as invoice recipient, so the paths where the
    ''' customer pays never touch it.
    ''' </summary>
    Private _hasGuardian As Boolean = False

    Public Property PatientAddress1 As String
        Get
            Return _patientAddress1
        End Get
        Private Set(ByVal value As String)
            _patientAddress1 = value
        End Set
    End Property

    Public Property PatientAddress2 As String
        Get
            Return _patientAddress2
        End Get
        Private Set(ByVal value As String)
            _patientAddress2 = value
        End Set
    End Property

    Public Property PatientPostalCode As String
        Get
            Return _patientPostalCode
        End Get
        Private Set(ByVal value As String)
            _patientPostalCode = value
        End Set
    End Property

    Public Property PatientCity As String
        Get
            Return _patientCity
        End Get
        Private Set(ByVal value As String)
            _patientCity = value
        End Set
    End Property

    Public Property PatientName As String
        Get
            Return _patientName
        End Get
        Private Set(ByVal value As String)
            _patientName = value
        End Set
    End Property

    Public Property PatientPersonNumber As String
        Get
            Return _patientPersonNumber
        End Get
        Private Set(ByVal value As String)
            _patientPersonNumber = value
        End Set
    End Property

    Public Property InvoiceAdress1 As String
        Get
            Return _invoiceAdress1
        End Get
        Private Set(ByVal value As String)
            _invoiceAdress1 = value
        End Set
    End Property

    Public Property InvoiceAdress2 As String
        Get
            Return _invoiceAdress2
        End Get
        Private Set(ByVal value As String)
            _invoiceAdress2 = value
        End Set
    End Property

    Public Property InvoicePostalCode As String
        Get
            Return _invoicePostalCode
        End Get
        Private Set(ByVal value As String)
            _invoicePostalCode = value
        End Set
    End Property

    Public Property InvoiceCity As String
        Get
            Return _invoiceCity
        End Get
        Private Set(ByVal value As String)
            _invoiceCity = value
        End Set
    End Property

    Public Property InvoiceRecipientName As String
        Get
            Return _invoiceRecipientName
        End Get
        Private Set(ByVal value As String)
            _invoiceRecipientName = value
        End Set
    End Property

    Public Property HasGuardian As Boolean
        Get
            Return _hasGuardian
        End Get
        Private Set(ByVal value As Boolean)
            _hasGuardian = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other properties this one has a public setter; GetAdressHistory sets it once
    ''' before either data path runs, and both paths read it to decide the "Til foresatt for: "
    ''' prefix.
    ''' </summary>
    Public Property IsMinor As Boolean
#End Region

    Public Enum NameOrder
        FirstnameLastname
        LastnameFirstname
        Lastname
    End Enum

    ''' <summary>
    ''' Joins the parts with one space; Lastname drops the first name entirely, and a NameOrder
    ''' value outside the three members falls through to Nothing.
    ''' </summary>
    Private Function FormatName(ByVal lastName As String, ByVal firstName As String, ByVal order As NameOrder) As String
        Select Case order
            Case NameOrder.LastnameFirstname
                Return lastName & " " & firstName
            Case NameOrder.FirstnameLastname
                Return firstName & " " & lastName
            Case NameOrder.Lastname
                Return lastName
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' All work happens here, so a constructed object only exposes results; leaving printoutDate
    ''' empty means current customer data is used and minor status is judged against the current
    ''' time.
    ''' </summary>
    Public Sub New(ByVal simpleCustomer As ICustomerSimple, Optional ByVal printoutDate As DateTime? = Nothing, _
        Optional ByVal nameOrder As NameOrder = NameOrder.LastnameFirstname)
        GetAdressHistory(simpleCustomer, printoutDate, nameOrder)
    End Sub

    ''' <summary>
    ''' The row returned is the earliest CustomerHistory entry whose RegDate is strictly later than
    ''' the printout date (ascending order with TOP(1)), so an entry registered at exactly the
    ''' printout time is excluded. Both values go in as SQL parameters, and an empty table in the
    ''' result means no such row exists.
    ''' </summary>
    Private Function MostRecentCustomerHistoryEntryBefore(ByVal customerActorId As Integer, ByVal printoutDate As System.DateTime) As DataSet
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT TOP(1) * FROM CustomerHistory ")
        sql.AppendLine("WHERE Customer_ID = @ActorID AND CustomerHistory.RegDate > @PrintOutDate ")
        sql.AppendLine("ORDER BY CustomerHistory.RegDate")
        Dim parameter As New List(Of SqlParameter)
        parameter.Add(New SqlParameter("@ActorID", customerActorId))
        parameter.Add(New SqlParameter("@PrintOutDate", printoutDate))
        ' The dataset is returned as is; callers must check Tables(0).Rows.Count before reading
        ' Rows(0).
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet(sql.ToString(), Nothing, parameter, Nothing, 30, CommandType.Text)
        Return ds
    End Function

    Private Sub GetAdressHistory(ByVal simpleCustomer As ICustomerSimple, Optional ByVal printoutDate As DateTime? = Nothing, _
        Optional ByVal order As NameOrder = NameOrder.LastnameFirstname)
        Dim dsCustomerHistory As DataSet = Nothing

        ' Without a printout date the history table is never queried, so dsCustomerHistory stays
        ' Nothing and the current-data path below is taken.
        If printoutDate.HasValue Then
            dsCustomerHistory = MostRecentCustomerHistoryEntryBefore(simpleCustomer.ActorID, printoutDate.Value)
        End If

        ' Minor status is measured at the printout date when one is given, so a printout made
        ' before the 18th birthday keeps the guardian prefix even when rebuilt later.
        Me.IsMinor = IsPatientMinor(simpleCustomer.BirthDate, If(printoutDate.HasValue = True, printoutDate.Value, DateTime.Now))

        'kundens hendelseshistorie inneholder fakturaopplysningene til kunden på et gitt tidspunkt:
        Dim useCustomerHistory As Boolean = False

        'sjekk om det finnes kundehistorie-data og at den er av nyere dato enn den dato fakturautskriften ble skrevet ut:
        If Not dsCustomerHistory Is Nothing AndAlso dsCustomerHistory.Tables(0).Rows.Count <> 0 AndAlso printoutDate.Value <= CDate(dsCustomerHistory.Tables(0).Rows(0)("RegDate")) Then
            ' The test relies on AndAlso order: printoutDate.Value is read only once
            ' dsCustomerHistory is non-null, which happens only when a date was supplied, and the
            ' row count check keeps Rows(0) from being read on an empty result.
            useCustomerHistory = True
        End If

        'oversikt over hvorvidt kunden hadde en fakturaresipient som var en pårørende eller foresatt
        'Påkrevd for eksterne samarbeidspartnere.
        Dim economicRespId As Integer
        ' 0 means the customer is the recipient; 1 or 2 names which guardian column set in the
        ' history row holds the recipient.
        Dim guardianIndex As Integer

        If useCustomerHistory Then
            guardianIndex = 0

            ' A null EconomicResp_ID becomes -1, which the guard below treats as no economic
            ' responsible, leaving guardianIndex at 0.
            economicRespId = If(IsDBNull(dsCustomerHistory.Tables(0).Rows(0)("EconomicResp_ID")), _
                                -1, _
                                CInt(dsCustomerHistory.Tables(0).Rows(0)("EconomicResp_ID")))

            ' Guardian1 is tested first, so if both guardian ids equal the economic responsible,
            ' Guardian1 is used.
            If economicRespId > -1 Then
                'Sjekk foresatte hvis det er en mindreårig:
                If Not IsDBNull(dsCustomerHistory.Tables(0).Rows(0)("Guardian1Actor_ID")) AndAlso _
                    CInt(dsCustomerHistory.Tables(0).Rows(0)("Guardian1Actor_ID")) = economicRespId Then

                    guardianIndex = 1
                ElseIf Not IsDBNull(dsCustomerHistory.Tables(0).Rows(0)("Guardian2Actor_ID")) AndAlso _
                    CInt(dsCustomerHistory.Tables(0).Rows(0)("Guardian2Actor_ID")) = economicRespId Then

                    guardianIndex = 2
                End If
            End If

            ' An economic responsible that matches neither guardian id still gives HasGuardian
            ' False and falls through to the customer's own details.
            Me.HasGuardian = guardianIndex > 0

            Select Case guardianIndex
                ' Recipient names follow the caller's order, while address fields are copied as
                ' stored, with ToString turning database nulls into empty strings.
                Case 1
                    'Ekstern samarbeidspartner vha. foresatt:
                    Me.InvoiceRecipientName = FormatName(dsCustomerHistory.Tables(0).Rows(0)("Guardian1LastName").ToString(), _
                                                         dsCustomerHistory.Tables(0).Rows(0)("Guardian1FirstName").ToString(), order)
                    Me.InvoiceAdress1 = dsCustomerHistory.Tables(0).Rows(0)("Guardian1Address1").ToString()
                    Me.InvoiceAdress2 = dsCustomerHistory.Tables(0).Rows(0)("Guardian1Address2").ToString()
                    Me.InvoicePostalCode = dsCustomerHistory.Tables(0).Rows(0)("Guardian1PostalCode").ToString()
                    Me.InvoiceCity = dsCustomerHistory.Tables(0).Rows(0)("Guardian1City").ToString()
                Case 2
                    'Ekstern samarbeidspartner vha. foresatt:
                    Me.InvoiceRecipientName = FormatName(dsCustomerHistory.Tables(0).Rows(0)("Guardian2LastName").ToString(), _
                                                         dsCustomerHistory.Tables(0).Rows(0)("Guardian2FirstName").ToString(), order)
                    Me.InvoiceAdress1 = dsCustomerHistory.Tables(0).Rows(0)("Guardian2Address1").ToString()
                    Me.InvoiceAdress2 = dsCustomerHistory.Tables(0).Rows(0)("Guardian2Address2").ToString()
                    Me.InvoicePostalCode = dsCustomerHistory.Tables(0).Rows(0)("Guardian2PostalCode").ToString()
                    Me.InvoiceCity = dsCustomerHistory.Tables(0).Rows(0)("Guardian2City").ToString()
                ' No matching guardian: the customer is the recipient, and for a minor the name is
                ' prefixed so the letter is addressed to whoever is responsible.
                Case Else
                    If Me.IsMinor Then
                        Me.InvoiceRecipientName = "Til foresatt for: " & _
                            FormatName(dsCustomerHistory.Tables(0).Rows(0)("LastName").ToString(), _
                                       dsCustomerHistory.Tables(0).Rows(0)("FirstName").ToString(), order)
                    Else
                        Me.InvoiceRecipientName = FormatName(dsCustomerHistory.Tables(0).Rows(0)("LastName").ToString(), _
                                   dsCustomerHistory.Tables(0).Rows(0)("FirstName").ToString(), order)
                    End If

                    Me.InvoiceAdress1 = dsCustomerHistory.Tables(0).Rows(0)("Address1").ToString()
                    Me.InvoiceAdress2 = dsCustomerHistory.Tables(0).Rows(0)("Address2").ToString()
                    Me.InvoicePostalCode = dsCustomerHistory.Tables(0).Rows(0)("PostalCode").ToString()
                    Me.InvoiceCity = dsCustomerHistory.Tables(0).Rows(0)("City").ToString()
            End Select

            ' The patient address always comes from the history row's own columns, even when the
            ' invoice goes to a guardian.
            Me.PatientAddress1 = dsCustomerHistory.Tables(0).Rows(0)("Address1").ToString()
            Me.PatientAddress2 = dsCustomerHistory.Tables(0).Rows(0)("Address2").ToString()
            Me.PatientPostalCode = dsCustomerHistory.Tables(0).Rows(0)("PostalCode").ToString()
            Me.PatientCity = dsCustomerHistory.Tables(0).Rows(0)("City").ToString()

            ' Here the patient name is always last name then first name, whatever order was
            ' requested.
            If Me.IsMinor Then
                Me.PatientName = "Til foresatt for: " & dsCustomerHistory.Tables(0).Rows(0)("LastName").ToString() & " " & dsCustomerHistory.Tables(0).Rows(0)("FirstName").ToString()
            Else
                Me.PatientName = dsCustomerHistory.Tables(0).Rows(0)("LastName").ToString() & " " & dsCustomerHistory.Tables(0).Rows(0)("FirstName").ToString()
            End If

            ' Filled from the birth date as a culture-dependent short date string; Return then
            ' skips the current-data path entirely.
            Me.PatientPersonNumber = simpleCustomer.BirthDate.ToShortDateString()
            Return

        End If

        'utskriftsdatoen er etter siste adresse-/fakturaopplysninger registrering
        'eller hendelseshistorien har ikke fakturaopplysninger om kunden: bruk rad fra Customer-tabell.

        'Data for foresatt ved eksterne arbeidspartnere:
        Dim guardianDs As DataSet = If(simpleCustomer.EconomicResp_ID > 0, Me.GetGuardian(simpleCustomer.EconomicResp_ID), Nothing)

        ' Current-data path, reached when no date was given or no history row lies after it.
        ' Guardian data is fetched only for a positive EconomicResp_ID, and postal codes from the
        ' customer object pass through DataKonv.settPostNr, unlike those read from guardian rows.
        Me.PatientAddress1 = simpleCustomer.Address1
        Me.PatientAddress2 = simpleCustomer.Address2
        Me.PatientPostalCode = DataKonv.settPostNr(simpleCustomer.PostalCode)
        Me.PatientCity = simpleCustomer.City

        'self.IsMinor was returned in beginning of procedure
        If Me.IsMinor = True Then
            Me.PatientName = "Til foresatt for: " & simpleCustomer.DisplayedName
        Else
            Me.PatientName = simpleCustomer.DisplayedName
        End If
        Me.PatientPersonNumber = simpleCustomer.BirthDate.ToShortDateString()

        ' Hvis kunden ikke har fakturaresipient skal fakturaresipient være den samme som pasienten.
        If guardianDs Is Nothing OrElse guardianDs.Tables(0).Rows.Count = 0 Then
            ' With no guardian row the invoice fields mirror the patient fields, and HasGuardian
            ' keeps its default False.
            Me.InvoiceAdress1 = simpleCustomer.Address1
            Me.InvoiceAdress2 = simpleCustomer.Address2
            Me.InvoicePostalCode = DataKonv.settPostNr(simpleCustomer.PostalCode)
            Me.InvoiceCity = simpleCustomer.City

            'self.IsMinor was returned in beginning of procedure
            If Me.IsMinor = True Then
                Me.InvoiceRecipientName = "Til foresatt for: " & simpleCustomer.DisplayedName
            Else
                Me.InvoiceRecipientName = simpleCustomer.DisplayedName
            End If

            Return
        End If

        ' Hvis kunden har fakturaresipient skal kundens opplysninger brukes i brevet.
        Me.InvoiceRecipientName = Me.FormatName(guardianDs.Tables(0).Rows(0)("LastName").ToString(), _
            guardianDs.Tables(0).Rows(0)("FirstName").ToString(), order)
        ' Only the first guardian row is used, and its name follows the requested order, unlike
        ' PatientName on this path, which is DisplayedName.
        Me.InvoiceAdress1 = guardianDs.Tables(0).Rows(0)("Address1").ToString()
        Me.InvoiceAdress2 = guardianDs.Tables(0).Rows(0)("Address2").ToString()
        Me.InvoicePostalCode = guardianDs.Tables(0).Rows(0)("PostalCode").ToString()
        Me.InvoiceCity = guardianDs.Tables(0).Rows(0)("City").ToString()
        ' Set only after every guardian field has been copied.
        Me.HasGuardian = True
    End Sub

    Private Function IsPatientMinor(ByVal birthDate As DateTime, ByVal invoiceDate As DateTime) As Boolean
        ' Adds 18 years to the birth date and compares calendar days only, ignoring time of day:
        ' the patient counts as a minor up to and including the day before the 18th birthday and
        ' as an adult from the birthday itself.
        Return birthDate.AddYears(LegalMaturityAge).Date > invoiceDate.Date
    End Function

    ''' <summary>
    ''' Gets info about a guardian.
    ''' </summary>
    ''' <remarks>The adress history tables haven't been updated to the extent that I know, and this information is not stored in these. This information was earlier stored in the Customer-table.</remarks>
    Private Function GetGuardian(ByVal guardianActorId As Integer) As DataSet

        ' The query returns a guardian only if its ActorID also appears as Guardian_ID in
        ' lnkPatientGuardian; an id missing from that link table yields an empty table, which the
        ' caller treats as having no guardian.
        Dim parameter As New List(Of SqlParameter)
        parameter.Add(New SqlParameter("@GuardianID", guardianActorId))

        Dim dataset As DataSet = DatabaseFactory.ExecuteDataSet( _
            "SELECT * FROM Guardian WHERE ActorID IN (SELECT Guardian_ID FROM lnkPatientGuardian WHERE Guardian_ID = @GuardianID)", Nothing, parameter, Nothing, 30, CommandType.Text)

        Return dataset

    End Function

End Class
