' Shared module that connects older record-set code to the application's global state. It lazily
' opens a single ADODB connection, repairs or re-creates it when it fails, and exposes service
' objects held in module fields. It reads the active business, employee, country and licence
' permissions live from the global singleton. Every LoadResString and LoadResPicture overload uses
' one lazily created ResourceManager. The combo fillers either run SQL through AdoCon or copy rows
' from the in-memory control-filler dataset, and the Set helpers afterwards select the current
' business or employee. PasVelg loads a patient, may signal an imaging link, and writes an audit
' record when the patient or the worker changes.
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport
    ''' <summary>
    ''' Each value has a matching UI password type, and the CheckPassword overloads translate one
    ''' into the other case by case.
    ''' </summary>
    Public Enum OPUS_PW_Type
        cPW_Worker = 1
        cPW_Company = 2
        cPW_Super_Oms = 3
        cPW_Super_FimaKort = 4
        cPW_Login = 5
        cPW_CompanyWorker = 6
    End Enum

    ''' <summary>
    ''' When True, a connection that AdoCon creates is configured and opened at once by
    ''' SetConnection. When False, the getter hands back a new, unconfigured connection that the
    ''' caller must set up.
    ''' </summary>
    Friend StartedFromRome As Boolean = True
    ''' <summary>
    ''' Read by PasVelg as the patient id it compares against bz to decide whether a selection is
    ''' audited. Nothing in this module assigns it.
    ''' </summary>
    Public GLBPID As Integer
    ''' <summary>
    ''' Backing field for AdoCon. It stays Nothing until the first read and is reset to Nothing by
    ''' SetConnection when opening fails.
    ''' </summary>
    Private _adoCon As ADODB.Connection

    ''' <summary>
    ''' Cached reference to the global singleton, used by IsBellaren. Other members go through
    ''' Instance on each call.
    ''' </summary>
    Private _opusGlobal As OPUS.Global.OpusGlobal = Global.OPUS.Global.OpusGlobal.Instance
    ''' <summary>
    ''' The two patient objects are built with opposite constructor flags. PasVelg loads into this
    ''' one and PasVelgRS loads into the other, so the two never overwrite each other.
    ''' </summary>
    Private _objPas As OPUS.Rome.Service.Patient = New OPUS.Rome.Service.Patient(True)
    Private _objPasRS As OPUS.Rome.Service.Patient = New OPUS.Rome.Service.Patient(False)
    ''' <summary>
    ''' The worker objects follow the same pattern: objWkr is checked for Psychologist in
    ''' FillCboProvider, and WkrPrint exposes the second instance.
    ''' </summary>
    Private _objWkr As OPUS.Rome.Service.Worker = New OPUS.Rome.Service.Worker(True)
    Private _objWkrPrint As OPUS.Rome.Service.Worker = New OPUS.Rome.Service.Worker(False)
    Private _objNet As OPUS.Rome.Service.Application = New OPUS.Rome.Service.Application
    Private _objCompany As OPUS.Rome.Service.Company = New OPUS.Rome.Service.Company

    Private _pubCID As Integer
    Private _pubWID As Integer
    ''' <summary>
    ''' One manager is shared by all resource loaders. Whichever loader runs first creates it, and
    ''' every later call reuses it.
    ''' </summary>
    Private _resources As System.Resources.ResourceManager

    ''' <summary>
    ''' Suppresses only the user message in the AdoCon error path. The trace line is written either
    ''' way.
    ''' </summary>
    Public Silent As Boolean = False

    Public Sub EndApp()
    End Sub

    ''' <summary>
    ''' The getter checks the connection each time it is read. It creates one on first use, reopens
    ''' it when State is 0 (closed), and replaces it with a fresh object when the first error in
    ''' Errors has any number other than the excluded one. Because the object may be swapped,
    ''' callers should read AdoCon for each operation rather than keep the returned reference.
    ''' </summary>
    Public Property AdoCon() As ADODB.Connection
        Get

            If IsNothing(_adoCon) Then
                _adoCon = New ADODB.Connection
                If StartedFromRome Then SetConnection()
            ElseIf _adoCon.State = 0 Then
                ' Reopening reuses the Provider and ConnectionString already set on this object,
                ' so a closed connection comes back with its original settings.
                _adoCon.Open()

            ElseIf _adoCon.Errors.Count > 0 AndAlso _adoCon.Errors(0).Number <> 265929 Then
                ' Only the first entry of the Errors collection is checked. The numbered error is
                ' excluded, so a connection holding it is returned unchanged.
                If Not Silent Then UI.General.UserMessage.ShowInformation("The following error has occured : " & vbCrLf & vbCrLf & _adoCon.Errors(0).Description & vbCrLf & vbCrLf & "The database connection will be restored")
                Trace.Write("AdoCon Restored ERROR: " & _adoCon.Errors(0).Description)

                ' A brand-new object starts with an empty Errors collection. SetConnection then
                ' opens it with the current login information.
                _adoCon = New ADODB.Connection
                If StartedFromRome Then SetConnection()
            End If
            Return _adoCon


        End Get
        Set(ByVal value As ADODB.Connection)
            ' The assigned connection is used by every later caller. Assigning Nothing makes the
            ' next read create and, if StartedFromRome is set, open a new one.
            _adoCon = value
        End Set
    End Property

    ''' <summary>
    ''' This and the two properties below read the global singleton on every call, so they follow a
    ''' change of active business or employee at once.
    ''' </summary>
    Public ReadOnly Property pubEID() As Integer
        Get
            Return OPUS.Global.OpusGlobal.Instance.ActiveBusiness.Enterprise_ID
        End Get
    End Property

    Public ReadOnly Property pubCID() As Integer
        Get
            Return OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID
        End Get
    End Property

    Public ReadOnly Property pubWID() As Integer
        Get
            Return OPUS.Global.OpusGlobal.Instance.ActiveEmployee.ELID
        End Get
    End Property

    Public Property objPas() As OPUS.Rome.Service.Patient
        Get
            Return _objPas
        End Get
        Set(ByVal Value As OPUS.Rome.Service.Patient)
            _objPas = Value
        End Set
    End Property

    Public ReadOnly Property objPasRS() As OPUS.Rome.Service.Patient
        Get
            Return _objPasRS
        End Get
    End Property
    ''' <summary>
    ''' Configures the provider, the login's connection string with Persist Security Info appended,
    ''' client-side cursors and an unlimited command timeout, then opens the connection.
    ''' Impersonation, when enabled, covers only the Open. The Finally block ends impersonation even
    ''' if Open throws.
    ''' </summary>
    Private Sub SetConnection()

        Dim loginInfo As OPUS.General.LoginInfo = OPUS.Global.OpusGlobal.Instance.LoginInfo
        Try
            _adoCon.Provider = "sqloledb"
            _adoCon.ConnectionString = loginInfo.ConnectionStringClassic & ";Persist Security Info=True"

            ' With client-side cursors, recordsets opened on this connection are fetched to the
            ' client, which the read-only forward loops in the combo fillers rely on.
            _adoCon.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' In ADO a CommandTimeout of 0 means commands wait with no time limit.
            _adoCon.CommandTimeout = 0
            If loginInfo.Impersonation Then loginInfo.StartImpersonate()
            _adoCon.Open()
        Catch ex As Exception
            ' Clearing the field means the next AdoCon read starts again from a new object instead
            ' of returning a half-configured one. The exception still reaches whoever read AdoCon.
            _adoCon = Nothing
            Throw ex
        Finally
            If loginInfo.Impersonation Then loginInfo.StopImpersonate()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the global customer search with two empty text arguments. It returns the chosen
    ''' CustomerID as an Integer only when the dialog result is OK, and 0 otherwise, so callers
    ''' treat 0 as cancelled.
    ''' </summary>
    Function OpenSearchWindow( _
                              ByVal sender As Object, _
                              ByVal typeOfActor As OPUS.Data.Main.ActorType, _
                              ByVal activateMode As Boolean, _
                              ByVal changeSearch As Boolean, _
                              Optional ByVal searchType As OPUS.Global.SearchType = OPUS.Global.SearchType.Normal) As Integer


        Dim cCustomerSearchResult As OPUS.Global.CustomerSearchResult = OPUS.Global.OpusGlobal.Instance.OpenCustomerSearchWindow(sender, typeOfActor, activateMode, changeSearch, "", "", searchType)

        If cCustomerSearchResult.DialogResult = DialogResult.OK Then
            OpenSearchWindow = CInt(cCustomerSearchResult.CustomerID)
            MainOpus.GLBLong = CInt(cCustomerSearchResult.CustomerID)  'Er dette nødvendig?
        Else
            OpenSearchWindow = 0
        End If


    End Function
    ''' <summary>
    ''' Loads into the second patient object only. Unlike PasVelg, it does not touch the imaging
    ''' link or the audit log.
    ''' </summary>
    Public Sub PasVelgRS(ByVal PID As Integer)
        objPasRS.Load(PID, False)
    End Sub
    ''' <summary>
    ''' Both lookups delegate to the global singleton. The simple variant and the normal variant
    ''' return the same handler type.
    ''' </summary>
    Public Function PasVelgSimple(ByVal PID As Integer) As OPUS.Global.CustomerHandler
        Return OPUS.Global.OpusGlobal.Instance.GetSimpleCustomer(PID)
    End Function
    Public Function PasVelgNormal(ByVal PID As Integer) As OPUS.Global.CustomerHandler
        Return OPUS.Global.OpusGlobal.Instance.GetCustomer(PID)
    End Function

    ''' <summary>
    ''' bz and ca hold the patient id and worker id that last produced an audit record in PasVelg.
    ''' Both start at 0, so the first selection with a positive GLBPID is always audited.
    ''' </summary>
    Dim bz As Integer
    Dim ca As Integer


    Public Property objWkr() As OPUS.Rome.Service.Worker
        Get
            Return _objWkr
        End Get
        Set(ByVal Value As OPUS.Rome.Service.Worker)

            _objWkr = Value
        End Set
    End Property


    Public Property objCompany() As OPUS.Rome.Service.Company
        Get
            Return _objCompany
        End Get
        Set(ByVal Value As OPUS.Rome.Service.Company)
            _objCompany = Value
        End Set
    End Property

    Public Property WkrPrint() As OPUS.Rome.Service.Worker
        Get
            Return _objWkrPrint
        End Get
        Set(ByVal Value As OPUS.Rome.Service.Worker)
            _objWkrPrint = Value
        End Set
    End Property

    ''' <summary>
    ''' The numeric key is prefixed with "str", so 5038 looks up "str5038". Any exception returns an
    ''' empty string, but a key the manager does not find gives Nothing, which callers should also
    ''' expect.
    ''' </summary>
    Function LoadResString(ByVal resNo As Integer) As String

        Try
            If IsNothing(_resources) Then
                Dim assy As System.Reflection.Assembly
                Dim resName As String

                assy = System.Reflection.Assembly.GetExecutingAssembly
                ' The base name is the executing assembly's name plus ".ProjectResources" and must
                ' match the embedded resource. If it does not, GetString throws and the Catch
                ' returns an empty string.
                resName = assy.GetName.Name & ".ProjectResources"
                _resources = New System.Resources.ResourceManager(resName, assy)
            End If
            Return _resources.GetString("str" & resNo.ToString)
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the name as given, with no prefix, through the same shared manager.
    ''' </summary>
    Function LoadResString(ByVal resName As String) As String

        Try
            If IsNothing(_resources) Then
                Dim assy As System.Reflection.Assembly
                Dim resNameSpace As String

                assy = System.Reflection.Assembly.GetExecutingAssembly
                resNameSpace = assy.GetName.Name & ".ProjectResources"
                _resources = New System.Resources.ResourceManager(resNameSpace, assy)
            End If
            Return _resources.GetString(resName)
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The culture name is parsed by CultureInfo. An unknown name throws and is caught, so the
    ''' caller gets an empty string rather than the neutral text.
    ''' </summary>
    Function LoadResString(ByVal resName As String, ByVal resourceCulture As String) As String

        Try
            If IsNothing(_resources) Then
                Dim assy As System.Reflection.Assembly
                Dim resNameSpace As String

                assy = System.Reflection.Assembly.GetExecutingAssembly
                resNameSpace = assy.GetName.Name & ".ProjectResources"
                _resources = New System.Resources.ResourceManager(resNameSpace, assy)
            End If
            Return _resources.GetString(resName, New System.Globalization.CultureInfo(resourceCulture))
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the key as "bmp" plus the number for bitmap, cursor and icon requests alike, then
    ''' casts the object to the requested type. A failed lookup or cast, or an unlisted resType,
    ''' returns a bare Object rather than Nothing, so callers must check the type.
    ''' </summary>
    Function LoadResPicture(ByVal resNo As Integer, ByVal resType As Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants) As Object
        Dim resName As String
        Dim assy As System.Reflection.Assembly

        Try

            If IsNothing(_resources) Then
                assy = System.Reflection.Assembly.GetExecutingAssembly
                resName = assy.GetName.Name & ".ProjectResources"
                _resources = New System.Resources.ResourceManager(resName, assy)
            End If

            Select Case resType
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap
                    Return CType(_resources.GetObject("bmp" & resNo.ToString), System.Drawing.Bitmap)
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResCursor
                    Return CType(_resources.GetObject("bmp" & resNo.ToString), System.Windows.Forms.Cursor)
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResIcon
                    Return CType(_resources.GetObject("bmp" & resNo.ToString), System.Drawing.Icon)
                Case Else
                    Return New Object
            End Select
        Catch
            Return New Object
        End Try
    End Function


    ''' <summary>
    ''' Same dispatch as the numeric overload, but the key is the given name with no prefix.
    ''' Failures again return a bare Object.
    ''' </summary>
    Function LoadResPicture(ByVal resName As String, ByVal resType As Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants) As Object

        Try
            Dim assy As System.Reflection.Assembly
            Dim resNameSpace As String

            If IsNothing(_resources) Then
                assy = System.Reflection.Assembly.GetExecutingAssembly
                resNameSpace = assy.GetName.Name & ".ProjectResources"
                _resources = New System.Resources.ResourceManager(resNameSpace, assy)
            End If

            Select Case resType
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap
                    Return CType(_resources.GetObject(resName), System.Drawing.Bitmap)
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResCursor
                    Return CType(_resources.GetObject(resName), System.Windows.Forms.Cursor)
                Case Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResIcon
                    Return CType(_resources.GetObject(resName), System.Drawing.Icon)
                Case Else
                    Return New Object
            End Select
        Catch
            Return New Object
        End Try
    End Function

    ''' <summary>
    ''' This field also backs the ProgRegn wrappers below, which read it directly, and the Utg1
    ''' check in FillCboProvider.
    ''' </summary>
    Public Property objNet() As OPUS.Rome.Service.Application
        Get
            Return _objNet
        End Get
        Set(ByVal Value As OPUS.Rome.Service.Application)
            _objNet = Value
        End Set
    End Property


    ''' <summary>
    ''' Maps the active country to a fixed index from 0 to 5. Any country not listed, including an
    ''' unset one, falls through to 5. For example, Sweden gives 2.
    ''' </summary>
    Public ReadOnly Property OpusLang() As Short
        Get
            Dim oplang1 As Short

            Select Case OPUS.Global.OpusGlobal.Instance.App.Country
                Case OPUS.Main.OpusCountry.Denmark 'dk
                    oplang1 = 0
                Case OPUS.Main.OpusCountry.Norway 'no
                    oplang1 = 1
                Case OPUS.Main.OpusCountry.Sweden 'se
                    oplang1 = 2
                Case OPUS.Main.OpusCountry.Finland 'fi
                    oplang1 = 3
                Case OPUS.Main.OpusCountry.Holland 'nl
                    oplang1 = 4
                Case Else
                    oplang1 = 5 'uk
            End Select
            Return oplang1
        End Get
    End Property

    Public ReadOnly Property GLBDateFormat() As String
        Get
            Return DataKonv.GetDatoFormat()
        End Get
    End Property

    ''' <summary>
    ''' Each of these flags is True only when the permission check grants write (SKRIVE) access to
    ''' its entity.
    ''' </summary>
    Public ReadOnly Property GlbUseOCR() As Boolean
        Get
            Return OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(Main.Entity.OCR, Main.Permission.SKRIVE)
        End Get
    End Property

    Public ReadOnly Property GlbUseSRE() As Boolean
        Get
            Return OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(Main.Entity.SRE, Main.Permission.SKRIVE)
        End Get
    End Property

    Public ReadOnly Property GlbUseKasseDagbok() As Boolean
        Get
            Return OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(Main.Entity.KasseDagbok, Main.Permission.SKRIVE)
        End Get
    End Property

    Public ReadOnly Property GlbExportInvoicePerBusinessLicense() As Boolean
        Get
            ' Unlike its neighbours, this flag checks the active business handler's permissions
            ' rather than the application's. The CType throws InvalidCastException if the handler
            ' is not a BusinessHandlerBase.
            Return CType(OPUS.Global.OpusGlobal.Instance.ActiveBusinessHandler, OPUS.Global.BusinessHandlerBase).Permission.HasAccess(Main.Entity.ECONLICENSE, Main.Permission.SKRIVE)
        End Get
    End Property
    Public ReadOnly Property GlbExportInvoicePerOrganisationLicense() As Boolean
        Get
            Return OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(Main.Entity.ECONLICENSEORGANISATION, Main.Permission.SKRIVE)

        End Get
    End Property
    ''' <summary>
    ''' Each wrapper forwards to the numbered check on the service object. The renamed ones map
    ''' checks 4, 8 and 12 to the economy-type names that follow.
    ''' </summary>
    Public Function ProgRegn1() As Boolean
        ProgRegn1 = _objNet.ProgRegn1()
    End Function

    Public Function ProgRegn2() As Boolean
        ProgRegn2 = _objNet.ProgRegn2()
    End Function

    Public Function ProgRegn3() As Boolean
        ProgRegn3 = _objNet.ProgRegn3()
    End Function

    Public Function IsEconomyTypePresident() As Boolean
        IsEconomyTypePresident = _objNet.ProgRegn4()
    End Function

    Public Function ProgRegn5() As Boolean
        ProgRegn5 = _objNet.ProgRegn5()
    End Function

    Public Function IsEconomyTypeSie() As Boolean
        IsEconomyTypeSie = _objNet.ProgRegn8()
    End Function

    Public Function ProgRegn9() As Boolean
        ProgRegn9 = _objNet.ProgRegn9()
    End Function

    Public Function ProgRegn10() As Boolean
        ProgRegn10 = _objNet.ProgRegn10()
    End Function

    Public Function ProgRegn11() As Boolean
        ProgRegn11 = _objNet.ProgRegn11()
    End Function

    Public Function IsEconomyTypeAgresso() As Boolean
        IsEconomyTypeAgresso = _objNet.ProgRegn12()
    End Function

    ''' <summary>
    ''' Only Denmark and Norway consult the active business's licence flag. Every other country
    ''' returns False without reading the business handler.
    ''' </summary>
    Public Function IsBellaren() As Boolean
        If _opusGlobal.App.Country = Main.OpusCountry.Denmark OrElse _opusGlobal.App.Country = Main.OpusCountry.Norway Then
            Dim bl As OPUS.Global.BusinessHandlerBase = CType(_opusGlobal.ActiveBusinessHandler, OPUS.Global.BusinessHandlerBase)
            Return bl.BellarenEconomyLicense
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads a clinic-level setting with arguments 0 and 29 and reports True when its integer value
    ''' is 0. CInt throws if the stored value is not numeric.
    ''' </summary>
    Private Function IsEconomyTypeNorwegianStandardIhht() As Boolean
        Return CInt(Global.OPUS.Global.OpusGlobal.Instance.MainWebService.GetRegSetting(0, 29, OPUS.Main.SettingType.Clinic)) = 0
    End Function

    Public Function CanAddEconomyTypeNorwegianStandardIhht() As Boolean
        Return IsEconomyTypeNorwegianStandardIhht()
    End Function

    ''' <summary>
    ''' Filters the cached employee table on EmployeeLicenseID and returns the first match's
    ''' EmployeeNo, or an empty string when nothing matches. The row count converts to Boolean, so
    ''' any nonzero length counts as found.
    ''' </summary>
    Function GetProviderNo(ByVal bid As Integer) As String

        Dim rowsProvider As DataRow() = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Select("EmployeeLicenseID = " & bid.ToString)

        If rowsProvider.Length Then
            Dim rowEmployee As OPUS.Data.Main.DSControlFiller.EmployeeRow = CType(rowsProvider(0), OPUS.Data.Main.DSControlFiller.EmployeeRow)
            Return rowEmployee.EmployeeNo
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Matches on ActorID instead and returns the licence id as a String. When no row matches, the
    ''' integer 0 converts to "0".
    ''' </summary>
    Function GetProviderLicenseID(ByVal actorid As Integer) As String

        Dim rowsProvider As DataRow() = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Select("ActorID = " & actorid.ToString)

        If rowsProvider.Length Then
            Dim rowEmployee As OPUS.Data.Main.DSControlFiller.EmployeeRow = CType(rowsProvider(0), OPUS.Data.Main.DSControlFiller.EmployeeRow)
            Return rowEmployee.EmployeeLicenseID
        Else
            Return 0
        End If

    End Function

    Public Function FinnNesteTVRNr() As Integer
        Return _objCompany.GetNextTVRNr()
    End Function

    Public Function GetPatientHasAppointments(ByVal actorID As Integer, ByVal getStartDate As Date) As DataSet
        Return OPUS.Global.OpusGlobal.Instance.SchedulerWebService.GetPatientHasAppointments(actorID, getStartDate)
    End Function



    ''' <summary>
    ''' Fills the combo by one of four routes. Ordination doctors get a SQL list from Employee.
    ''' Users meeting the GlbUserBin and Utg1 test get a SQL list from Worker joined with Pasient.
    ''' Psychologist workers go to GetPsychologists. Everyone else gets a DataTable bound from the
    ''' control-filler dataset. In all routes the "all" entry carries value 0 and the "none" entry
    ''' carries -1.
    ''' </summary>
    Public Sub FillCboProvider(ByVal cboProv As ComboBox, Optional ByVal lngClinicID As Integer = 0, Optional ByVal lngProvOption As Integer = 0, Optional ByVal bUseEmpty As Boolean = True, Optional ByVal bUseAll As Boolean = False, Optional ByVal bShowProvNo As Boolean = False, Optional ByVal employeeID As Integer = 0)
        ' Denne rutinen henter alle leger som er aktive og legger de i en combo.

        Dim j As Integer
        Dim recProvider As ADODB.Recordset
        Dim sProvNo As String = ""
        Dim sSQL As String = ""

        ' The data source must be cleared before Items.Clear, because a ComboBox throws when its
        ' Items are changed while a DataSource is set.
        cboProv.DataSource = Nothing
        cboProv.Items.Clear()

        ' Fyller cboProvider
        If OPUS.Global.OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.OrdinationDoctor Then
            recProvider = New ADODB.Recordset
            sSQL = "SELECT EmployeeNo, Title, LastName, FirstName, WorkerGroup_ID, Active FROM Employee "
            ' Option 0 lists active employees, 1 only the one whose EmployeeNo equals pubWID, and
            ' 2 inactive ones. Any other value is used as a worker group id, so 7 adds
            ' "WorkerGroup_ID = 7".
            Select Case lngProvOption
                Case 0
                    sSQL = sSQL & " WHERE Active <> 0 ORDER BY EmployeeNo"
                Case 1
                    sSQL = sSQL & " WHERE Active <> 0 AND EmployeeNo =" & pubWID & " ORDER BY EmployeeNo"
                Case 2
                    sSQL = sSQL & " WHERE Active = 0 ORDER BY EmployeeNo"
                Case Else
                    sSQL = sSQL & " WHERE Active <> 0 AND WorkerGroup_ID = " & lngProvOption & " ORDER BY EmployeeNo"
            End Select

            recProvider.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' The "all" entry is added before "none". With both flags the list reads all (0), none
            ' (-1), then providers, and SelectedIndex 0 lands on "all".
            If bUseAll Then
                j = cboProv.Items.Add(LoadResString(5038))
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, 0)
            End If
            If bUseEmpty Then
                j = cboProv.Items.Add(LoadResString(5039))
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, -1)
            End If
            If Not recProvider.EOF Then
                Do While Not recProvider.EOF
                    If bShowProvNo Then
                        ' Pads the number to four digits, so 42 becomes "0042 ". With the flag
                        ' off, sProvNo stays empty and the name has no prefix.
                        sProvNo = Compatibility.VB6.Format(recProvider.Fields("EmployeeNo").Value, "0000") & " "
                    End If
                    ' The text is "LastName FirstName Title" with each field passed through
                    ' DataKonv.IkkeNull. Trim removes the outer spaces left when leading or
                    ' trailing parts are empty.
                    j = cboProv.Items.Add(sProvNo & Trim(DataKonv.IkkeNull(recProvider.Fields("LastName").Value) & " " & DataKonv.IkkeNull(recProvider.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(recProvider.Fields("Title").Value)))
                    Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, CInt(recProvider.Fields("EmployeeNo").Value))
                    recProvider.MoveNext()
                    ' DoEvents keeps the window responsive during long lists, but other UI events
                    ' can run while the combo is only partly filled.
                    Application.DoEvents()
                Loop
            End If
            If cboProv.Items.Count > 0 Then cboProv.SelectedIndex = 0
            recProvider.Close()
            recProvider = Nothing
            ' Leaves before the DataTable binding at the end, which would otherwise clear these
            ' items.
            Exit Sub

        Else 'Tannklinikker
            ' This second SQL route applies only outside the ordination-doctor type.
            If MainOpus.GlbUserBin And objNet.Utg1 = 6 Then
                recProvider = New ADODB.RecordsetClass
                sSQL = "SELECT Worker.ID, Pasient.Title, Pasient.Navn, Pasient.Fornavn, Worker.GID, Worker.Aktiv FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.Aktiv <> 0"
                ' A clinic id of 0 adds no clinic filter, so every active worker is listed.
                Select Case lngClinicID
                    Case 0
                    Case Else
                        sSQL = sSQL & " AND Worker.RID = " & lngClinicID
                End Select
                recProvider.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If bUseAll Then
                    j = cboProv.Items.Add(LoadResString(5038))
                    Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, 0)
                End If
                If bUseEmpty Then
                    j = cboProv.Items.Add(LoadResString(5039))
                    Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, -1)
                End If
                If Not recProvider.EOF Then
                    Do While Not recProvider.EOF
                        ' Looks up the provider number by passing the Worker ID to GetProviderNo.
                        ' If no row matches, the prefix is just a single space.
                        If bShowProvNo Then sProvNo = GetProviderNo(CInt(recProvider.Fields("ID").Value)) & " "
                        ' The name order here is Title, Fornavn, Navn, the reverse of the
                        ' ordination-doctor route.
                        j = cboProv.Items.Add(sProvNo & Trim(DataKonv.IkkeNull(recProvider.Fields("Title").Value) & " " & DataKonv.IkkeNull(recProvider.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(recProvider.Fields("Navn").Value)))
                        Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboProv, j, CInt(recProvider.Fields("ID").Value))
                        recProvider.MoveNext()
                        Application.DoEvents()
                    Loop
                End If
                If cboProv.Items.Count > 0 Then cboProv.SelectedIndex = 0
                recProvider.Close()
                recProvider = Nothing
                Exit Sub
            Else
                ' The psychologist list is reached only when neither SQL route applied. It adds no
                ' "all" or "none" entries.
                If objWkr.Psychologist Then
                    ' Sleppe runde med psykologene
                    GetPsychologists(cboProv)
                    Exit Sub
                End If

            End If
        End If

        ' From here on, the combo is bound to a DataTable instead of being filled item by item.
        cboProv.DataSource = Nothing
        cboProv.Items.Clear()
        cboProv.Text = ""

        Dim dt As DataTable

        ' With no clinic, active and licensed employees come from the Employee table. Option 1
        ' narrows this to the row whose ActorID equals employeeID, and every other option lists
        ' them all.
        If lngClinicID = 0 Then
            ' Clone copies only the schema. ImportRow then copies the chosen rows, so the shared
            ' cached table is never changed or bound.
            dt = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Clone()
            For Each drEmployee As OPUS.Data.Main.DSControlFiller.EmployeeRow In OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Rows
                If lngProvOption = 1 Then
                    ' If the cboBox 2 has the value "Current emplyee", just show current employee
                    If drEmployee.Active And drEmployee.ActiveLicense And drEmployee.ActorID = employeeID Then
                        dt.ImportRow(drEmployee)
                    End If
                Else
                    If drEmployee.Active And drEmployee.ActiveLicense Then
                        dt.ImportRow(drEmployee)
                    End If
                End If

            Next
        Else
            ' Converts the clinic licence id into the business ActorID used to match Business_ID.
            ' An unknown licence gives 0.
            Dim businessID As Integer = GetBusinessID(lngClinicID)

            dt = OPUS.Global.OpusGlobal.Instance.DSControlFiller.BusinessEmployee.Clone()
            For Each drBusinessEmployee As OPUS.Data.Main.DSControlFiller.BusinessEmployeeRow In OPUS.Global.OpusGlobal.Instance.DSControlFiller.BusinessEmployee.Rows
                Dim tempBusinessID As Integer = 0

                ' Reading a null Business_ID through the typed row throws. The row then gets -1,
                ' which never matches a business that was found.
                Try
                    tempBusinessID = drBusinessEmployee.Business_ID
                Catch ex As Exception
                    tempBusinessID = -1
                End Try

                If drBusinessEmployee.Active And drBusinessEmployee.ActiveLicense And tempBusinessID = businessID Then
                    dt.ImportRow(drBusinessEmployee)
                End If
            Next
        End If

        ' The sentinel rows are appended after the employee rows, unlike in the SQL routes.
        ' SelectedIndex 0 therefore picks the first employee when there is one, and "all" only
        ' when the table was empty.
        If bUseAll Then
            Dim drEmployee As DataRow = dt.NewRow
            drEmployee.BeginEdit()
            drEmployee("DisplayedName") = LoadResString(5038) '"...Alle"
            drEmployee("EmployeeLicenseID") = 0
            drEmployee.EndEdit()
            dt.Rows.Add(drEmployee)
        End If

        If bUseEmpty Then
            Dim drEmployee As DataRow = dt.NewRow
            drEmployee.BeginEdit()
            drEmployee("DisplayedName") = LoadResString(5039) '"...Ingen"
            drEmployee("EmployeeLicenseID") = -1
            drEmployee.EndEdit()
            dt.Rows.Add(drEmployee)
        End If

        ' Display and value members name columns of the cloned employee schema, including the
        ' sentinel rows' DisplayedName and EmployeeLicenseID.
        cboProv.DataSource = dt
        cboProv.DisplayMember = "DisplayedName"
        cboProv.ValueMember = "EmployeeLicenseID"

        If cboProv.Items.Count > 0 Then cboProv.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Builds an EmployeeHandler for each active, licensed employee and keeps only those whose
    ''' Psychologist flag is set. This costs one handler construction per qualifying row.
    ''' </summary>
    Private Sub GetPsychologists(ByVal cboProv As ComboBox)
        ' Henter en liste over psykologer
        cboProv.DataSource = Nothing
        cboProv.Items.Clear()
        cboProv.Text = ""

        Dim dt As DataTable = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Clone()

        For Each drEmployee As OPUS.Data.Main.DSControlFiller.EmployeeRow In OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Rows
            If drEmployee.Active AndAlso drEmployee.ActiveLicense Then
                Dim worker As OPUS.Global.EmployeeHandler = New OPUS.Global.EmployeeHandler(drEmployee.ActorID)
                If worker.Psychologist Then dt.ImportRow(drEmployee)
            End If
        Next
        cboProv.DataSource = dt
        cboProv.DisplayMember = "DisplayedName"
        cboProv.ValueMember = "EmployeeLicenseID"
        ' Items.Count converts to Boolean here, so any nonzero count selects the first row.
        If cboProv.Items.Count Then
            cboProv.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Non-super users get a bound view over a copy of the Business table. Super users get items
    ''' loaded by SQL, from Klinik or Business depending on bShortName, which only matters in that
    ''' branch. The values are all 0, none -1, active 0 and inactive 1.
    ''' </summary>
    Public Sub FillCboClinic(ByVal cboClinic As ComboBox, Optional ByVal bUseNoClinic As Boolean = True, Optional ByVal bUseAll As Boolean = True, Optional ByVal bUseActive As Boolean = False, Optional ByVal bShortName As Boolean = True)
        Dim lngIndex As Integer
        Dim RekKlinikk As ADODB.Recordset

        If Not MainOpus.GlbSuperBin Then

            cboClinic.DataSource = Nothing
            cboClinic.Items.Clear()
            cboClinic.Text = ""

            ' The view wraps a copy of the shared Business table. EndEdit on a row from AddNew
            ' commits it to that copy, not to the shared table.
            Dim dv As DataView = New DataView(OPUS.Global.OpusGlobal.Instance.DSControlFiller.Business.Copy())

            cboClinic.DataSource = dv

            If bUseAll Then
                ' AddNew rows go to the end of the unsorted view, so the businesses come first and
                ' the sentinels follow in the order all, none, active, inactive.
                Dim drv As DataRowView = dv.AddNew
                drv.BeginEdit()
                drv("CompanyName") = LoadResString(8705) '"...Alle"
                drv("BusinessLicenseID") = 0
                drv.EndEdit()
            End If
            If bUseNoClinic Then
                Dim drv As DataRowView = dv.AddNew
                drv.BeginEdit()
                drv("CompanyName") = LoadResString(8728) '"...Ingen"
                drv("BusinessLicenseID") = -1
                drv.EndEdit()
            End If
            If bUseActive Then
                Dim drv As DataRowView = dv.AddNew
                drv.BeginEdit()
                drv("CompanyName") = LoadResString(3301) ' "...Aktive"
                drv("BusinessLicenseID") = 0
                drv.EndEdit()

                drv = dv.AddNew
                drv.BeginEdit()
                drv("CompanyName") = LoadResString(3302) ' "...Inaktive"
                drv("BusinessLicenseID") = 1
                drv.EndEdit()
            End If

            cboClinic.DisplayMember = "CompanyName"
            cboClinic.ValueMember = "BusinessLicenseID"

            If cboClinic.Items.Count > 0 Then
                cboClinic.SelectedIndex = 0
            End If


        Else

            ' In this branch the sentinels come first, in the order none, all, active, inactive,
            ' before the clinic rows.
            cboClinic.DataSource = Nothing
            cboClinic.Items.Clear()

            If bUseNoClinic Then
                lngIndex = cboClinic.Items.Add(LoadResString(8728)) '"...Ingen"
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, -1)
            End If
            If bUseAll Then
                lngIndex = cboClinic.Items.Add(LoadResString(8705)) '"...Alle"
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, 0)
            End If
            If bUseActive Then
                lngIndex = cboClinic.Items.Add(LoadResString(3301)) '"...Aktive"
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, 0)
                lngIndex = cboClinic.Items.Add(LoadResString(3302)) '"...Inaktive"
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, 1)
            End If

            ' The short-name list takes Klinik rows with Avdeling not 0, ordered by Navn, keyed by
            ' KlinikID. The other list takes every Business row, keyed by BusinessLicenseID
            ' through the ID alias.
            If bShortName Then
                RekKlinikk = New ADODB.RecordsetClass
                RekKlinikk.Open("Select * From Klinik Where Avdeling <> 0 Order By Navn", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not RekKlinikk.EOF Then
                    Do While Not RekKlinikk.EOF
                        ' Rows with a null name are skipped entirely rather than shown blank.
                        If Not IsDBNull(RekKlinikk.Fields("Navn").Value) Then
                            lngIndex = cboClinic.Items.Add(DataKonv.IkkeNull(RekKlinikk.Fields("Navn").Value))
                            Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, CInt(DataKonv.IkkeNullTall(RekKlinikk.Fields("KlinikID").Value)))
                        End If
                        RekKlinikk.MoveNext()
                    Loop
                End If

                RekKlinikk.Close()
                RekKlinikk = Nothing
            Else
                RekKlinikk = New ADODB.RecordsetClass
                RekKlinikk.Open("SELECT BusinessLicenseID as ID,  LastName as Navn FROM Business", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not RekKlinikk.EOF Then
                    Do While Not RekKlinikk.EOF
                        If Not IsDBNull(RekKlinikk.Fields("Navn").Value) Then
                            lngIndex = cboClinic.Items.Add(DataKonv.IkkeNull(RekKlinikk.Fields("Navn").Value))
                            Microsoft.VisualBasic.Compatibility.VB6.SetItemData(cboClinic, lngIndex, CInt(DataKonv.IkkeNullTall(RekKlinikk.Fields("ID").Value)))
                        End If
                        RekKlinikk.MoveNext()
                    Loop
                End If

                RekKlinikk.Close()
                RekKlinikk = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects the active employee's licence id by value. On Error Resume Next swallows the
    ''' exception ComboBox raises when ValueMember is empty, so in combos filled item by item the
    ''' selection silently stays as it was.
    ''' </summary>
    Public Sub SetCboProvider(ByVal cboProv As ComboBox)

        On Error Resume Next
        cboProv.SelectedValue = pubWID

    End Sub

    ''' <summary>
    ''' Tries the active business's licence id first, then value 0 (the "all" or "active" sentinel),
    ''' then the first item. Errors are ignored at each step.
    ''' </summary>
    Public Sub SetcboClinic(ByVal cboClinic As ComboBox)
        On Error Resume Next
        If cboClinic.Items.Count > 0 Then
            cboClinic.SelectedValue = pubCID
            If cboClinic.SelectedIndex = -1 Then
                cboClinic.SelectedValue = 0
            End If
            If cboClinic.SelectedIndex = -1 Then
                cboClinic.SelectedIndex = 0
            End If
        End If
    End Sub


    Public Sub RefreshActiveCustomer(ByVal sender As Object)
        OPUS.Global.OpusGlobal.Instance.RefreshActiveCustomer(sender)
    End Sub

    ''' <summary>
    ''' Maps a business licence id to the business ActorID through the cached table, returning 0
    ''' when the licence is unknown.
    ''' </summary>
    Public Function GetBusinessID(ByVal businessLicenseID As Integer) As Integer

        Dim rowsBusiness As DataRow() = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Business.Select("BusinessLicenseID = " & businessLicenseID.ToString)

        If rowsBusiness.Length Then
            Dim rowBusiness As OPUS.Data.Main.DSControlFiller.BusinessRow = CType(rowsBusiness(0), OPUS.Data.Main.DSControlFiller.BusinessRow)
            Return rowBusiness.ActorID
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Maps an employee licence id to the employee ActorID in the same way, returning 0 when there
    ''' is no match.
    ''' </summary>
    Public Function GetProviderEmployeeID(ByVal employeeLicenseID As Integer) As Integer

        Dim rowsEmployee As DataRow() = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Select("EmployeeLicenseID = " & employeeLicenseID.ToString)

        If rowsEmployee.Length Then
            Dim rowEmployee As OPUS.Data.Main.DSControlFiller.EmployeeRow = CType(rowsEmployee(0), OPUS.Data.Main.DSControlFiller.EmployeeRow)
            Return rowEmployee.ActorID
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Declared without a return type, so it returns a boxed Boolean as Object. On a successful
    ''' load it resets GLBJrOppdatert and, when the first imaging link's mode starts with "B" in
    ''' either case, signals that link according to its Name. It then audits the selection if the
    ''' patient or the worker has changed.
    ''' </summary>
    Public Function PasVelg(ByVal PID As Integer, Optional ByVal elderixCustomerChange As Boolean = False)

        ' Any error is shown through ErrMod.VisErr, and Resume Next continues with the statement
        ' after the one that failed.
        On Error GoTo Err_Handler
        Dim loaded As Boolean = False
        loaded = objPas.Load(PID, elderixCustomerChange)
        If loaded Then
            Dim XRayMode As String

            GLBJrOppdatert = 0
            XRayMode = GlbXRayLink(0).Mode
            If UCase(Left(XRayMode, 1)) = "B" Then   'Starte Bar til valg av pasient

                If GlbXRayLink(0).Name = "XVAssistant" Then XRayVision.StartXVa3("Bar")
                If GlbXRayLink(0).Name = "DentalVision" Then DentalVision.SendMessage("Background")  'Background mode
                If GlbXRayLink(0).Name = "Dimaxis" Then Dimaxis.SendMessage(0, XRayMode)
                If GlbXRayLink(0).Name = "Custom" Then
                    Dim XRayParam As Integer
                    Dim Command As String = ""
                    XRayParam = CInt(XRayMode)
                    StartCustomLink(XRayParam, Command)
                End If
            End If

            ' The check uses GLBPID as it stands after the load. For example, with bz and ca at 0,
            ' selecting patient 15 as worker 3 audits once and stores 15 and 3. Reselecting 15 as
            ' worker 3 writes nothing, while worker 4 triggers a new record.
            If ((bz <> GLBPID) Or (ca <> pubWID)) And GLBPID > 0 Then
                bz = GLBPID
                ca = pubWID
                MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.Session, clsAudit.AuditEvent.SelectPatient, clsAudit.AuditSeverity.Low, "PatientID " & GLBPID & " Selected", False)
            End If

            Return True
        End If

        Return False
Err_Handler:
        ErrMod.VisErr("PasVelg, Pasient")
        Resume Next
    End Function

    ''' <summary>
    ''' Maps each module password type to the UI type and passes the actor id. A value outside the
    ''' six members matches no Case and leaves the default False. A call with a type and one Integer
    ''' resolves here, because VB prefers the overload that needs no omitted optionals.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal actorID As Integer) As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, actorID)
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, actorID)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, actorID)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, actorID)
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, actorID)
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, actorID)
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' A call with only the type resolves here. Only CompanyWorker forwards both the employee and
    ''' business arguments, Company forwards only the business pair, and the remaining types pass -1
    ''' and "-1" for everything.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, Optional ByVal employeeID As Integer = -1, Optional ByVal employeeName As String = "-1", Optional ByVal businessID As Integer = -1, Optional ByVal businessName As String = "-1") As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, -1, "-1", businessID, businessName)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, employeeID, employeeName, businessID, businessName)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, -1, "-1", -1, "-1")
            Case Else
                CheckPassword = False
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' Ignores caption and label and forwards to the type-and-id overload.
    ''' </summary>
    Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal BID As Integer, ByVal caption As String, ByVal label As String) As Boolean
        CheckPassword = CheckPassword(pwType, BID)
    End Function

    ''' <summary>
    ''' Both initials lookups delegate to the control-filler dataset by licence id.
    ''' </summary>
    Public Function FinnInitialer(ByVal bid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetEmployeeInitialsByLicenseID(bid)
    End Function

    Function GetBusinessInitialsByLicenseID(ByVal rid As Integer) As String
        Return OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetBusinessInitialsByLicenseID(rid)
    End Function
End Module
