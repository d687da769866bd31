' Holds application-wide settings for the Opus tool in a single object derived from
' OpusApplication. It keeps flags for internal, demo and test-system mode, the build and country
' values, the main form, and a culture used for regional string formatting. The constructor puts
' every field into a neutral state: flags are False, enum fields are None, and the form and
' culture are Nothing. Callers that read these before assigning them get those defaults back. Each
' property reads and writes its backing field directly, with no checks or side effects.
Imports System.Windows.Forms

Public Class OpusApp
    Inherits OPUS.General.OpusApplication

    ' ------------------------------------------------------------------------- 
    ' PRIVATE DATA
    ' ------------------------------------------------------------------------- 
    Private _appInternal As Boolean
    Private _appDemo As Boolean
    Private _testSystem As Boolean
    Private _dbBuild As OPUS.Main.OpusBuild
    Private _appBuild As OPUS.Main.OpusBuild
    Private _appCountry As OPUS.Main.OpusCountry
    Private _appLanguage As OPUS.Main.OpusCountry
    Private _mainForm As System.Windows.Forms.Form
    Private _regSettingCultureInfo As System.Globalization.CultureInfo

    ' ------------------------------------------------------------------------- 
    ' Global ReadOnly Properties
    ' ------------------------------------------------------------------------- 
    ReadOnly Property ProductVersion() As String
        Get
            ' The version comes from the running Windows Forms application's entry assembly, not
            ' from this class, so it reflects the executable that hosts this object.
            Return System.Windows.Forms.Application.ProductVersion
        End Get
    End Property

    ' ------------------------------------------------------------------------- 
    ' PUBLIC PROPERTIES
    ' ------------------------------------------------------------------------- 

    Property [Internal]() As Boolean
        Get
            ' The brackets let the name be used as an identifier. With no access modifier, a
            ' property declared in a class is Public by default.
            Return _appInternal
        End Get
        Set(ByVal Value As Boolean)
            _appInternal = Value
        End Set
    End Property
    ''' <summary>
    ''' Demo and TestSystem start as False from the constructor and change only when a caller sets
    ''' them.
    ''' </summary>
    Public Property Demo() As Boolean
        Get
            Return _appDemo
        End Get
        Set(ByVal Value As Boolean)
            _appDemo = Value
        End Set
    End Property
    Public Property TestSystem() As Boolean
        Get
            Return _testSystem
        End Get
        Set(ByVal Value As Boolean)
            _testSystem = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns OpusBuild.None until a caller assigns a build. Country below behaves the same way
    ''' with OpusCountry.None.
    ''' </summary>
    Property Build() As Main.OpusBuild
        Get
            Return _appBuild
        End Get
        Set(ByVal Value As Main.OpusBuild)
            _appBuild = Value
        End Set
    End Property

    Property Country() As Main.OpusCountry
        Get
            Return _appCountry
        End Get
        Set(ByVal Value As Main.OpusCountry)
            _appCountry = Value
        End Set
    End Property

    ' ----------------------------------------------------------------------------
    ' Property: RegSettingCultureInfo
    ' Class: OpusApp
    ' Decription: Language dependent culture-info for regional dependent format 
    '             used by string-functions.
    ' Properties R/W
    '   Public Property RegSettingCultureInfo() As Globalization.CultureInfo
    ' Arguments:
    '   Value    - Regional/Localized culture-info
    ' Returns: CultureInfo
    ' ----------------------------------------------------------------------------
    Public Property RegSettingCultureInfo() As Globalization.CultureInfo
        Get
            ' Returns Nothing until a culture is assigned, so code that formats strings with it
            ' gets Nothing if it reads this before setup.
            Return _regSettingCultureInfo
        End Get
        Set(ByVal Value As Globalization.CultureInfo)
            _regSettingCultureInfo = Value
        End Set
    End Property

    ' ----------------------------------------------------------------------------
    ' Property: MainForm
    ' Class: OpusApp
    ' Decription: Main form for Opus application
    ' Properties R/W
    '   Public Property MainForm() As Form
    ' Arguments:
    '   Value    - Main form for application
    ' Returns: Form
    ' ----------------------------------------------------------------------------
    Public Property MainForm() As Form
        Get
            ' Returns Nothing until the application assigns its main form.
            Return _mainForm
        End Get
        Set(ByVal Value As Form)
            _mainForm = Value
        End Set
    End Property

    ' ----------------------------------------------------------------------------
    ' Method: New
    ' Class: OpusApp
    ' Description: The class constructor. Initializes private data.
    ' Arguments: 
    ' Returns: 
    ' ----------------------------------------------------------------------------
    Public Sub New()
        ' Every field is reset here, including _dbBuild and _appLanguage, which no property in
        ' this class exposes. A new instance therefore never carries values from elsewhere.
        _appInternal = False
        _appDemo = False
        _testSystem = False
        _dbBuild = OPUS.Main.OpusBuild.None
        _appBuild = OPUS.Main.OpusBuild.None
        _appCountry = OPUS.Main.OpusCountry.None
        _appLanguage = OPUS.Main.OpusCountry.None
        _mainForm = Nothing
        _regSettingCultureInfo = Nothing
    End Sub

End Class
