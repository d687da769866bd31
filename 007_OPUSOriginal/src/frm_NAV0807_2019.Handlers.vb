' Handles the 2019 NAV 08-07 form's load and button events. On load it fills the three kinds of
' combo box, then either loads a saved record through HentData or prefills patient and
' practitioner fields from the active customer and employee in _opusGlobal. Both OK buttons follow
' the same order: Stopp must return False, LagreData runs, then the NoNAV08072019ID in the shared
' _rs recordset drives printing. The send button also calls CreateSykemelding first. GetNAVName
' and the database calls use the shared AdoCon connection.
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The controls are declared WithEvents so that event handlers can be attached to them with
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents Field_5_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents group_7 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_7_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_7_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_7_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_8_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents group_9 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_9_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_9_1 As OPUS.UI.General.OpusLabel
    Public WithEvents Field_8_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents group_11 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_11_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_11_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_11_2 As OPUS.UI.General.OpusLabel
    Public WithEvents group_12 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_12_6 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_12_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_12_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_12_6 As OPUS.UI.General.OpusLabel
    Public WithEvents label_12_5 As OPUS.UI.General.OpusLabel
    Public WithEvents Field_12_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_12_4 As OPUS.UI.General.OpusLabel

	''' <summary>
	''' Closes the form directly, without calling Stopp or LagreData, so unsaved input is discarded.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
    End Sub
    Private Sub cmdOKSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOKSend.Click

        ' When Stopp returns True, nothing is saved, the form stays open, and the user is told to
        ' check the marked fields on every tab.
        If Not Stopp() Then
            LagreData()
            ' NoNAV08072019ID is read after LagreData. A value of 0 skips both creation and
            ' printing, but the form still closes.
            If _rs.Fields("NoNAV08072019ID").Value <> 0 Then
                Dim sykemelding As New OPUS.Helfo.Sykemelding(AdoCon)
                ' The employee and business IDs stored on the record are turned into the bid and
                ' rid values that CreateSykemelding needs.
                Dim bid As Integer = sykemelding.getBIDfromEmployeeID(_rs.Fields("Employee_ID").Value)
                Dim rid As Integer = sykemelding.getRIDfromBusinessID(_rs.Fields("Business_ID").Value)
                ' Printing depends on CreateSykemelding returning True. Both calls pass the year
                ' 2019 and the record ID, and False is the last argument in each.
                If sykemelding.CreateSykemelding(bid, rid, 2019, _rs.Fields("NoNAV08072019ID").Value, False) Then
                    PrintNAV0807(_rs.Fields("NoNAV08072019ID").Value, 2019, False)
                End If
            End If
            Me.Close()
        Else
            UserMessage.ShowWarning("Sjekk de røde utropstegnene i alle fanene!")
        End If

    End Sub

    ''' <summary>
    ''' Does the same as the send button without creating the Sykemelding. It prints with True as
    ''' the last argument, where send passes False.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If Not Stopp() Then
            LagreData()
            If _rs.Fields("NoNAV08072019ID").Value <> 0 Then
                PrintNAV0807(_rs.Fields("NoNAV08072019ID").Value, 2019, True)
            End If
            Me.Close()
        Else
            UserMessage.ShowWarning("Sjekk de røde utropstegnene i alle fanene!")
        End If

    End Sub
    ''' <summary>
    ''' Builds a journal entry with code 22910 and year 2019 in CodeX, status "U" and not invoiced.
    ''' The entry is tied to the active business, customer and employee, and ReferencedID links it
    ''' to the form record ID.
    ''' </summary>
    Private Sub AddJournalRow(ByVal ID As Integer)

		Dim jRecord As New OPUS.Data.Main.DataRecord
		jRecord.Code = 22910
		jRecord.CodeX = 2019
		jRecord.Status = "U"
        jRecord.BusinessLicenseID = _opusGlobal.ActiveBusiness.BLID
		jRecord.CustomerID = _opusGlobal.ActiveCustomer.ActorID
		jRecord.EmployeeLicenseID = _opusGlobal.ActiveEmployee.ELID
		jRecord.RecordText = "NAV 08-07.L Vurdering av arbeidsmulighet / Sykemelding"
        jRecord.Invoiced = False
		jRecord.ReferencedID = ID
		_opusGlobal.InsertRecord(Me, jRecord)
		' After the insert, the dental forms view is refreshed so the new journal row can appear.
		_opusGlobal.DoRefreshDentalForms(Nothing, False, False)
	End Sub
    ''' <summary>
    ''' Looks up the company name of the Customer row with ActorType -3 and the given number. An
    ''' empty string is returned when there is no row, when the name is DBNull, or when any
    ''' exception occurs.
    ''' </summary>
    Private Function GetNAVName(ByVal lngCustomerNo As Long) As String

        Dim rsCustomer As New ADODB.Recordset
        Try
            ' The number is written straight into the SQL text as a string. Because it is a Long,
            ' only digits and a possible minus sign can appear there.
            Dim sSQL As String = "SELECT CompanyName FROM Customer WHERE ActorType = -3 AND CustomerNo = " & CStr(lngCustomerNo)
            rsCustomer.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsCustomer.EOF Then
                If Not IsDBNull(rsCustomer.Fields("CompanyName").Value) Then
                    GetNAVName = rsCustomer.Fields("CompanyName").Value
                Else
                    GetNAVName = ""
                End If
            Else
                GetNAVName = ""
            End If
            rsCustomer.Close()
            rsCustomer = Nothing
        Catch
            GetNAVName = ""
            rsCustomer = Nothing
        End Try
    End Function

	''' <summary>
	''' _loading stays True while the combos and fields are filled and is set back to False only at
	''' the end of this handler.
	''' </summary>
	Private Sub frm_NAV0807_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        _loading = True
        SSTab1.SelectedIndex = 0

        Me._rs = New ADODB.Recordset()
        FillNavCboPatientHas()
        FillNavCboCodeSystem(Field_3_1_1)
        FillNavCboCodeSystem(Field_3_2_1)
        FillNavCboOtherCause()

        ' A positive ID means an existing record, so its data is loaded instead of being
        ' prefilled.
        If ID > 0 Then
            HentData()
            ' A saved record whose RegDate is before today cannot be saved or sent again. For
            ' example, a RegDate of yesterday gives a DateDiff of 1, so both buttons are disabled,
            ' while a RegDate of today gives 0 and they stay enabled.
            If DateDiff(DateInterval.Day, CDate(_rs.Fields("RegDate").Value), Today) > 0 Then
                cmdOK.Enabled = False
                cmdOKSend.Enabled = False
            End If
        Else
            ' The office name is looked up only when a social security office number is set. CLng
            ' converts it for GetNAVName.
            If _opusGlobal.ActiveCustomer.SocialSecurityOfficeNo <> "" Then
                Field_1_5.Text = GetNAVName(CLng(_opusGlobal.ActiveCustomer.SocialSecurityOfficeNo))
            End If
            Field_1_1_1.Text = _opusGlobal.ActiveCustomer.LastName
            Field_1_1_2.Text = _opusGlobal.ActiveCustomer.FirstName
            Field_1_2.Text = _opusGlobal.ActiveCustomer.DisplayedPersonalNo
            Field_2_2.Text = _opusGlobal.ActiveCustomer.Profession
            Field_2_3.Text = _opusGlobal.ActiveCustomer.CompanyName
            Field_12_2.Text = _opusGlobal.ActiveEmployee.FirstName & " " & _opusGlobal.ActiveEmployee.LastName

            Field_12_4.Text = _opusGlobal.ActiveEmployee.ProviderID
            Field_12_5.Text = _opusGlobal.ActiveEmployee.PhoneWork
            Dim streetName As String = _opusGlobal.ActiveEmployee.Address1
            Dim zipCode As String = _opusGlobal.ActiveEmployee.PostalCode
            Dim City As String = _opusGlobal.ActiveEmployee.City

            ' These checks only warn. Loading continues, and Field_12_6 is still built from
            ' whatever parts exist.
            If String.IsNullOrWhiteSpace(streetName) Then
                UserMessage.ShowWarning("Behandlerens fulle adresse må fylles ut på personaliakortet før innsending kan utføres!")
            End If
            If String.IsNullOrWhiteSpace(zipCode) OrElse String.IsNullOrWhiteSpace(City) Then
                UserMessage.ShowWarning("Behandlerens fulle postnummer og postadresse må fylles ut på personaliakortet før innsending kan utføres!")
            End If

            ' Address2 is appended after the checks, so the street warning depends on Address1
            ' alone. For example, "Storgata 1" and "Bygg B" with 0150 Drabevik give "Storgata 1 Bygg
            ' B, 0150 Drabevik".
            If Not String.IsNullOrWhiteSpace(_opusGlobal.ActiveEmployee.Address2) Then
                streetName = streetName & " " & _opusGlobal.ActiveEmployee.Address2
            End If

            ' Empty parts still keep their separators. For example, an empty zip code and city
            ' with "Storgata 1" give "Storgata 1,  " with trailing spaces.
            Field_12_6.Text = streetName & ", " & zipCode & " " & City

            Dim homePhone As String = _opusGlobal.ActiveCustomer.PhoneHome
            ' The home phone is cut to its first 30 characters. A 35-character value keeps only
            ' characters 0 to 29.
            If homePhone.Length > 30 Then
                homePhone = homePhone.Substring(0, 30)
            End If
            Field_1_3.Text = homePhone

        End If
        _loading = False

    End Sub
    ''' <summary>
    ''' The combo is reset and filled with a placeholder "Velg ..." item of value 0, which is
    ''' selected. Choices 1 to 3 describe the number of employers.
    ''' </summary>
    Public Sub FillNavCboPatientHas()

        Dim cbo As ComboBox = Field_2_1
        cbo.Items.Clear()

        cbo.Items.Add(New VB6.ListBoxItem("Velg ...", 0))
        cbo.Items.Add(New VB6.ListBoxItem("En arbeidsgiver", 1))
        cbo.Items.Add(New VB6.ListBoxItem("Flere arbeidsgivere", 2))
        cbo.Items.Add(New VB6.ListBoxItem("Ingen arbeidsgivere", 3))
        cbo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Used for both Field_3_1_1 and Field_3_2_1. Each gets the placeholder at value 0, ICPC-2 at 1
    ''' and ICD-10 at 2, with the placeholder selected.
    ''' </summary>
    Public Sub FillNavCboCodeSystem(ByVal cbo As UI.General.OpusComboBox)
        cbo.Items.Clear()

        cbo.Items.Add(New VB6.ListBoxItem("Velg ...", 0))
        cbo.Items.Add(New VB6.ListBoxItem("ICPC-2", 1))
        cbo.Items.Add(New VB6.ListBoxItem("ICD-10", 2))
        cbo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the ten other causes a) to j) with values 1 to 10 after the value-0 placeholder. The
    ''' value follows the letter's position, so c) is 3.
    ''' </summary>
    Public Sub FillNavCboOtherCause()
        Dim cbo As ComboBox = Field_3_3_1
        cbo.Items.Clear()

        cbo.Items.Add(New VB6.ListBoxItem("Velg ...", 0))
        cbo.Items.Add(New VB6.ListBoxItem("a) når vedkommende er innlagt i en godkjent helseinstitusjon", 1))
        cbo.Items.Add(New VB6.ListBoxItem("b) når vedkommende er under behandling og legen erklærer at behandlingen gjør det nødvendig at vedkommende ikke arbeider", 2))
        cbo.Items.Add(New VB6.ListBoxItem("c) når vedkommende deltar på et arbeidsrettet tiltak", 3))
        cbo.Items.Add(New VB6.ListBoxItem("d) når vedkommende på grunn av sykdom, skade eller lyte får tilskott til opplæringstiltak etter § 10-7 tredje ledd", 4))
        cbo.Items.Add(New VB6.ListBoxItem("e) når vedkommende er til nødvendig kontrollundersøkelse som krever minst 24 timers fravær, reisetid medregnet", 5))
        cbo.Items.Add(New VB6.ListBoxItem("f) når vedkommende myndighet har nedlagt forbud mot at han eller hun arbeider på grunn av smittefare", 6))
        cbo.Items.Add(New VB6.ListBoxItem("g) når vedkommende er arbeidsufør som følge av svangerskapsavbrudd", 7))
        cbo.Items.Add(New VB6.ListBoxItem("h) når vedkommende er arbeidsufør som følge av behandling for barnløshet", 8))
        cbo.Items.Add(New VB6.ListBoxItem("i) når vedkommende er donor eller er under vurdering som donor", 9))
        cbo.Items.Add(New VB6.ListBoxItem("j) når vedkommende er arbeidsufør som følge av behandling i forbindelse med sterilisering", 10))
        cbo.SelectedIndex = 0
    End Sub

End Class
