Imports System.Runtime.InteropServices.Marshal
Imports OPUS.UI.Main.Util.MainGlobal
Imports DataDynamics.ActiveReports
Imports OPUS.UI.Main.Util

''' <summary>
''' Cost estimate sheet for one prior-approval request. Rows 1–9 take ordinary prosthetic codes and
''' rows 10 and 11 are fixed to codes 681 and 682. Extra pages are produced by refilling the same
''' Detail section.
''' </summary>
Public Class rptSEPreRequestCost
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ControlDeclarations"
    ''' <summary>
    ''' Declared WithEvents so that Detail_Format can handle its Format event. All the cost-grid
    ''' text boxes below sit in this section's Controls collection. Detail_Format looks them up
    ''' there by name.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public Shape38 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape37 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape35 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape36 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape33 As DataDynamics.ActiveReports.Shape = Nothing
    Public txtPatName As DataDynamics.ActiveReports.TextBox = Nothing
    Public Shape32 As DataDynamics.ActiveReports.Shape = Nothing
    Public txtPatSSN As DataDynamics.ActiveReports.TextBox = Nothing
    Public Shape40 As DataDynamics.ActiveReports.Shape = Nothing
    Public txtProvName As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtProvAddress As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtProvZipCode As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtProvOrgData As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtProvLevNo As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtProvCity As DataDynamics.ActiveReports.TextBox = Nothing
    Public Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape34 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape39 As DataDynamics.ActiveReports.Shape = Nothing
    Public txtNotes As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label75 As DataDynamics.ActiveReports.Label = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public Label5 As DataDynamics.ActiveReports.Label = Nothing
    Public Line18 As DataDynamics.ActiveReports.Line = Nothing
    Public Line19 As DataDynamics.ActiveReports.Line = Nothing
    Public Image1 As DataDynamics.ActiveReports.Picture = Nothing
    Public txtCaseNo As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label44 As DataDynamics.ActiveReports.Label = Nothing
    Public Label45 As DataDynamics.ActiveReports.Label = Nothing
    Public Label46 As DataDynamics.ActiveReports.Label = Nothing
    Public Label47 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Detail_Format reaches the row boxes only through the names "txtRateNo", "txtNoOf",
    ''' "txtAmount" and "txtSum" followed by 1–11. Renaming any of these controls breaks those
    ''' lookups at run time.
    ''' </summary>
    Public txtRateNo1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum9 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The designer gives this box the text 681. Detail_Format never clears or overwrites it, so
    ''' row 10 keeps that printed code on every page.
    ''' </summary>
    Public txtRateNo10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRateNo11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtNoOf11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtAmount11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSum11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Receives the grand total dblSumSum, formatted as Fixed. It is written only when the last
    ''' record is reached.
    ''' </summary>
    Public txtSumSum As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field3 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The designer text "7 700" is replaced at run time. It becomes "7700" on the page with the
    ''' final record and empty on earlier full pages.
    ''' </summary>
    Public Field4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field5 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Receives dblSumSum minus 7700, floored at 0. It is written together with txtSumSum on the
    ''' final page.
    ''' </summary>
    Public txtTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public Field7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public Label65 As DataDynamics.ActiveReports.Label = Nothing
    Public Label66 As DataDynamics.ActiveReports.Label = Nothing
    Public Label67 As DataDynamics.ActiveReports.Label = Nothing
    Public Label68 As DataDynamics.ActiveReports.Label = Nothing
    Public Label69 As DataDynamics.ActiveReports.Label = Nothing
    Public Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public Label72 As DataDynamics.ActiveReports.Label = Nothing
    Public Label73 As DataDynamics.ActiveReports.Label = Nothing
    Public Line26 As DataDynamics.ActiveReports.Line = Nothing
    Public Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public Line27 As DataDynamics.ActiveReports.Line = Nothing
    Public Line28 As DataDynamics.ActiveReports.Line = Nothing
    Public Line29 As DataDynamics.ActiveReports.Line = Nothing
    Public Line30 As DataDynamics.ActiveReports.Line = Nothing
    Public Line31 As DataDynamics.ActiveReports.Line = Nothing
    Public Line32 As DataDynamics.ActiveReports.Line = Nothing
    Public Line33 As DataDynamics.ActiveReports.Line = Nothing
    Public Line34 As DataDynamics.ActiveReports.Line = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Line36 As DataDynamics.ActiveReports.Line = Nothing
    Public Line38 As DataDynamics.ActiveReports.Line = Nothing
    Public Line39 As DataDynamics.ActiveReports.Line = Nothing
    Public Line40 As DataDynamics.ActiveReports.Line = Nothing
    Public Line41 As DataDynamics.ActiveReports.Line = Nothing
    Public Line42 As DataDynamics.ActiveReports.Line = Nothing
    Public Line43 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape41 As DataDynamics.ActiveReports.Shape = Nothing
    Public Line44 As DataDynamics.ActiveReports.Line = Nothing
    Public Line45 As DataDynamics.ActiveReports.Line = Nothing
    Public Line46 As DataDynamics.ActiveReports.Line = Nothing
    Public Line47 As DataDynamics.ActiveReports.Line = Nothing
    Public Line48 As DataDynamics.ActiveReports.Line = Nothing
    Public Line49 As DataDynamics.ActiveReports.Line = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line51 As DataDynamics.ActiveReports.Line = Nothing
    Public Line52 As DataDynamics.ActiveReports.Line = Nothing
    Public Line53 As DataDynamics.ActiveReports.Line = Nothing
    Public Line54 As DataDynamics.ActiveReports.Line = Nothing
    Public Line56 As DataDynamics.ActiveReports.Line = Nothing
    Public Line57 As DataDynamics.ActiveReports.Line = Nothing
    Public Line58 As DataDynamics.ActiveReports.Line = Nothing
    Public Line59 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    Public Line24 As DataDynamics.ActiveReports.Line = Nothing
    Public Line25 As DataDynamics.ActiveReports.Line = Nothing
    Public Label149 As DataDynamics.ActiveReports.Label = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public Line60 As DataDynamics.ActiveReports.Line = Nothing
    Public Line61 As DataDynamics.ActiveReports.Line = Nothing
    Public Line62 As DataDynamics.ActiveReports.Line = Nothing
    Public Label150 As DataDynamics.ActiveReports.Label = Nothing
    Public Label151 As DataDynamics.ActiveReports.Label = Nothing
    Public Label152 As DataDynamics.ActiveReports.Label = Nothing
    Public Label153 As DataDynamics.ActiveReports.Label = Nothing
    Public Line63 As DataDynamics.ActiveReports.Line = Nothing
    Public Line64 As DataDynamics.ActiveReports.Line = Nothing
    Public Line65 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public Line68 As DataDynamics.ActiveReports.Line = Nothing
    Public Label154 As DataDynamics.ActiveReports.Label = Nothing
    Public Label155 As DataDynamics.ActiveReports.Label = Nothing
    Public Label156 As DataDynamics.ActiveReports.Label = Nothing
    Public Label157 As DataDynamics.ActiveReports.Label = Nothing
    Public Label158 As DataDynamics.ActiveReports.Label = Nothing
#End Region

#Region " ActiveReports Designer generated code "
    ''' <summary>
    ''' Builds the controls through InitializeComponent, then replaces the designer margins.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        InitializeComponent()

        ' These run after InitializeComponent, so they replace the zero margins set there. The
        ' 8.27 x 11.69 paper is A4, and the 0.8 left margin plus the 6.958 print width (7.758)
        ' still fits inside 8.27.
        PageSettings.Margins.Left = 0.8
        ' The 0.75 top margin plus the 10.55139 Detail height gives 11.30139, which still fits the
        ' 11.69 paper height. Raising either value risks pushing the KeepTogether section off the
        ' page.
        PageSettings.Margins.Top = 0.75
        ' Right and bottom stay at 0, the same as the designer values, so only the left and top
        ' margins change.
        PageSettings.Margins.Right = 0
        PageSettings.Margins.Bottom = 0

    End Sub

    'ActiveReports Designer generated code
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSEPreRequestCost))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape38 = New DataDynamics.ActiveReports.Shape
        Me.Shape37 = New DataDynamics.ActiveReports.Shape
        Me.Shape35 = New DataDynamics.ActiveReports.Shape
        Me.Shape36 = New DataDynamics.ActiveReports.Shape
        Me.Shape33 = New DataDynamics.ActiveReports.Shape
        Me.txtPatName = New DataDynamics.ActiveReports.TextBox
        Me.Shape32 = New DataDynamics.ActiveReports.Shape
        Me.txtPatSSN = New DataDynamics.ActiveReports.TextBox
        Me.Shape40 = New DataDynamics.ActiveReports.Shape
        Me.txtProvName = New DataDynamics.ActiveReports.TextBox
        Me.txtProvAddress = New DataDynamics.ActiveReports.TextBox
        Me.txtProvZipCode = New DataDynamics.ActiveReports.TextBox
        Me.txtProvOrgData = New DataDynamics.ActiveReports.TextBox
        Me.txtProvLevNo = New DataDynamics.ActiveReports.TextBox
        Me.txtProvCity = New DataDynamics.ActiveReports.TextBox
        Me.Shape23 = New DataDynamics.ActiveReports.Shape
        Me.Shape34 = New DataDynamics.ActiveReports.Shape
        Me.Shape39 = New DataDynamics.ActiveReports.Shape
        Me.txtNotes = New DataDynamics.ActiveReports.TextBox
        Me.Label75 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Image1 = New DataDynamics.ActiveReports.Picture
        Me.txtCaseNo = New DataDynamics.ActiveReports.TextBox
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.txtRateNo1 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum1 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo2 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf2 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount2 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum2 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo3 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf3 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount3 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum3 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo4 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf4 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount4 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum4 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo5 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf5 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount5 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum5 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo6 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf6 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount6 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum6 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo7 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf7 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount7 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum7 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo8 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf8 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount8 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum8 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo9 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf9 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount9 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum9 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo10 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf10 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount10 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum10 = New DataDynamics.ActiveReports.TextBox
        Me.txtRateNo11 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf11 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount11 = New DataDynamics.ActiveReports.TextBox
        Me.txtSum11 = New DataDynamics.ActiveReports.TextBox
        Me.Field1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSumSum = New DataDynamics.ActiveReports.TextBox
        Me.Field3 = New DataDynamics.ActiveReports.TextBox
        Me.Field4 = New DataDynamics.ActiveReports.TextBox
        Me.Field5 = New DataDynamics.ActiveReports.TextBox
        Me.txtTotal = New DataDynamics.ActiveReports.TextBox
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Field7 = New DataDynamics.ActiveReports.TextBox
        Me.Field8 = New DataDynamics.ActiveReports.TextBox
        Me.Field9 = New DataDynamics.ActiveReports.TextBox
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Label66 = New DataDynamics.ActiveReports.Label
        Me.Label67 = New DataDynamics.ActiveReports.Label
        Me.Label68 = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Label73 = New DataDynamics.ActiveReports.Label
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line41 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Shape41 = New DataDynamics.ActiveReports.Shape
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line46 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line51 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line53 = New DataDynamics.ActiveReports.Line
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line56 = New DataDynamics.ActiveReports.Line
        Me.Line57 = New DataDynamics.ActiveReports.Line
        Me.Line58 = New DataDynamics.ActiveReports.Line
        Me.Line59 = New DataDynamics.ActiveReports.Line
        Me.Shape20 = New DataDynamics.ActiveReports.Shape
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Label149 = New DataDynamics.ActiveReports.Label
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line60 = New DataDynamics.ActiveReports.Line
        Me.Line61 = New DataDynamics.ActiveReports.Line
        Me.Line62 = New DataDynamics.ActiveReports.Line
        Me.Label150 = New DataDynamics.ActiveReports.Label
        Me.Label151 = New DataDynamics.ActiveReports.Label
        Me.Label152 = New DataDynamics.ActiveReports.Label
        Me.Label153 = New DataDynamics.ActiveReports.Label
        Me.Line63 = New DataDynamics.ActiveReports.Line
        Me.Line64 = New DataDynamics.ActiveReports.Line
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.Line68 = New DataDynamics.ActiveReports.Line
        Me.Label154 = New DataDynamics.ActiveReports.Label
        Me.Label155 = New DataDynamics.ActiveReports.Label
        Me.Label156 = New DataDynamics.ActiveReports.Label
        Me.Label157 = New DataDynamics.ActiveReports.Label
        Me.Label158 = New DataDynamics.ActiveReports.Label
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvOrgData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvLevNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaseNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateNo11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSum11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape38, Me.Shape37, Me.Shape35, Me.Shape36, Me.Shape33, Me.txtPatName, Me.Shape32, Me.txtPatSSN, Me.Shape40, Me.txtProvName, Me.txtProvAddress, Me.txtProvZipCode, Me.txtProvOrgData, Me.txtProvLevNo, Me.txtProvCity, Me.Shape23, Me.Shape34, Me.Shape39, Me.txtNotes, Me.Label75, Me.Label4, Me.Label3, Me.Label5, Me.Line18, Me.Line19, Me.Image1, Me.txtCaseNo, Me.Label44, Me.Label45, Me.Label46, Me.Label47, Me.txtRateNo1, Me.txtNoOf1, Me.txtAmount1, Me.txtSum1, Me.txtRateNo2, Me.txtNoOf2, Me.txtAmount2, Me.txtSum2, Me.txtRateNo3, Me.txtNoOf3, Me.txtAmount3, Me.txtSum3, Me.txtRateNo4, Me.txtNoOf4, Me.txtAmount4, Me.txtSum4, Me.txtRateNo5, Me.txtNoOf5, Me.txtAmount5, Me.txtSum5, Me.txtRateNo6, Me.txtNoOf6, Me.txtAmount6, Me.txtSum6, Me.txtRateNo7, Me.txtNoOf7, Me.txtAmount7, Me.txtSum7, Me.txtRateNo8, Me.txtNoOf8, Me.txtAmount8, Me.txtSum8, Me.txtRateNo9, Me.txtNoOf9, Me.txtAmount9, Me.txtSum9, Me.txtRateNo10, Me.txtNoOf10, Me.txtAmount10, Me.txtSum10, Me.txtRateNo11, Me.txtNoOf11, Me.txtAmount11, Me.txtSum11, Me.Field1, Me.txtSumSum, Me.Field3, Me.Field4, Me.Field5, Me.txtTotal, Me.Label48, Me.Label49, Me.Field7, Me.Field8, Me.Field9, Me.Label32, Me.Label65, Me.Label66, Me.Label67, Me.Label68, Me.Label69, Me.Label70, Me.Label72, Me.Label73, Me.Line26, Me.Label74, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line35, Me.Line36, Me.Line38, Me.Line39, Me.Line40, Me.Line41, Me.Line42, Me.Line43, Me.Shape41, Me.Line44, Me.Line45, Me.Line46, Me.Line47, Me.Line48, Me.Line49, Me.Line50, Me.Line51, Me.Line52, Me.Line53, Me.Line54, Me.Line56, Me.Line57, Me.Line58, Me.Line59, Me.Shape20, Me.Line24, Me.Line25, Me.Label149, Me.Line37, Me.Line60, Me.Line61, Me.Line62, Me.Label150, Me.Label151, Me.Label152, Me.Label153, Me.Line63, Me.Line64, Me.Line65, Me.Line66, Me.Line67, Me.Line68, Me.Label154, Me.Label155, Me.Label156, Me.Label157, Me.Label158})
        Me.Detail.Height = 10.55139!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape38
        '
        Me.Shape38.Location = CType(resources.GetObject("Shape38.Location"), System.Drawing.PointF)
        Me.Shape38.Name = "Shape38"
        Me.Shape38.Size = New System.Drawing.SizeF(1.06875!, 0.2770833!)
        '
        'Shape37
        '
        Me.Shape37.Location = CType(resources.GetObject("Shape37.Location"), System.Drawing.PointF)
        Me.Shape37.Name = "Shape37"
        Me.Shape37.Size = New System.Drawing.SizeF(2.1375!, 0.2770833!)
        '
        'Shape35
        '
        Me.Shape35.Location = CType(resources.GetObject("Shape35.Location"), System.Drawing.PointF)
        Me.Shape35.Name = "Shape35"
        Me.Shape35.Size = New System.Drawing.SizeF(1.06875!, 0.2770833!)
        '
        'Shape36
        '
        Me.Shape36.Location = CType(resources.GetObject("Shape36.Location"), System.Drawing.PointF)
        Me.Shape36.Name = "Shape36"
        Me.Shape36.Size = New System.Drawing.SizeF(2.1375!, 0.2770833!)
        '
        'Shape33
        '
        Me.Shape33.Location = CType(resources.GetObject("Shape33.Location"), System.Drawing.PointF)
        Me.Shape33.Name = "Shape33"
        Me.Shape33.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        '
        'txtPatName
        '
        Me.txtPatName.DistinctField = Nothing
        Me.txtPatName.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtPatName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatName.Location = CType(resources.GetObject("txtPatName.Location"), System.Drawing.PointF)
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.OutputFormat = Nothing
        Me.txtPatName.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        Me.txtPatName.Text = Nothing
        Me.txtPatName.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Shape32
        '
        Me.Shape32.Location = CType(resources.GetObject("Shape32.Location"), System.Drawing.PointF)
        Me.Shape32.Name = "Shape32"
        Me.Shape32.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        '
        'txtPatSSN
        '
        Me.txtPatSSN.DistinctField = Nothing
        Me.txtPatSSN.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtPatSSN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatSSN.Location = CType(resources.GetObject("txtPatSSN.Location"), System.Drawing.PointF)
        Me.txtPatSSN.Name = "txtPatSSN"
        Me.txtPatSSN.OutputFormat = Nothing
        Me.txtPatSSN.Size = New System.Drawing.SizeF(2.01875!, 0.2770833!)
        Me.txtPatSSN.Text = Nothing
        Me.txtPatSSN.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Shape40
        '
        Me.Shape40.Location = CType(resources.GetObject("Shape40.Location"), System.Drawing.PointF)
        Me.Shape40.Name = "Shape40"
        Me.Shape40.Size = New System.Drawing.SizeF(6.927083!, 1.739583!)
        '
        'txtProvName
        '
        Me.txtProvName.DistinctField = Nothing
        Me.txtProvName.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvName.Location = CType(resources.GetObject("txtProvName.Location"), System.Drawing.PointF)
        Me.txtProvName.Name = "txtProvName"
        Me.txtProvName.OutputFormat = Nothing
        Me.txtProvName.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        Me.txtProvName.Text = Nothing
        Me.txtProvName.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtProvAddress
        '
        Me.txtProvAddress.DistinctField = Nothing
        Me.txtProvAddress.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvAddress.Location = CType(resources.GetObject("txtProvAddress.Location"), System.Drawing.PointF)
        Me.txtProvAddress.Name = "txtProvAddress"
        Me.txtProvAddress.OutputFormat = Nothing
        Me.txtProvAddress.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        Me.txtProvAddress.Text = Nothing
        Me.txtProvAddress.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtProvZipCode
        '
        Me.txtProvZipCode.DistinctField = Nothing
        Me.txtProvZipCode.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvZipCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvZipCode.Location = CType(resources.GetObject("txtProvZipCode.Location"), System.Drawing.PointF)
        Me.txtProvZipCode.Name = "txtProvZipCode"
        Me.txtProvZipCode.OutputFormat = Nothing
        Me.txtProvZipCode.Size = New System.Drawing.SizeF(1.06875!, 0.2770833!)
        Me.txtProvZipCode.Text = Nothing
        Me.txtProvZipCode.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtProvOrgData
        '
        Me.txtProvOrgData.DistinctField = Nothing
        Me.txtProvOrgData.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvOrgData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvOrgData.Location = CType(resources.GetObject("txtProvOrgData.Location"), System.Drawing.PointF)
        Me.txtProvOrgData.Name = "txtProvOrgData"
        Me.txtProvOrgData.OutputFormat = Nothing
        Me.txtProvOrgData.Size = New System.Drawing.SizeF(2.1375!, 0.2770833!)
        Me.txtProvOrgData.Text = Nothing
        Me.txtProvOrgData.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtProvLevNo
        '
        Me.txtProvLevNo.DistinctField = Nothing
        Me.txtProvLevNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvLevNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvLevNo.Location = CType(resources.GetObject("txtProvLevNo.Location"), System.Drawing.PointF)
        Me.txtProvLevNo.Name = "txtProvLevNo"
        Me.txtProvLevNo.OutputFormat = Nothing
        Me.txtProvLevNo.Size = New System.Drawing.SizeF(1.06875!, 0.2770833!)
        Me.txtProvLevNo.Text = Nothing
        Me.txtProvLevNo.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtProvCity
        '
        Me.txtProvCity.DistinctField = Nothing
        Me.txtProvCity.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvCity.Location = CType(resources.GetObject("txtProvCity.Location"), System.Drawing.PointF)
        Me.txtProvCity.Name = "txtProvCity"
        Me.txtProvCity.OutputFormat = Nothing
        Me.txtProvCity.Size = New System.Drawing.SizeF(2.1375!, 0.2770833!)
        Me.txtProvCity.Text = Nothing
        Me.txtProvCity.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Shape23
        '
        Me.Shape23.Location = CType(resources.GetObject("Shape23.Location"), System.Drawing.PointF)
        Me.Shape23.Name = "Shape23"
        Me.Shape23.Size = New System.Drawing.SizeF(6.927083!, 1.840278!)
        '
        'Shape34
        '
        Me.Shape34.Location = CType(resources.GetObject("Shape34.Location"), System.Drawing.PointF)
        Me.Shape34.Name = "Shape34"
        Me.Shape34.Size = New System.Drawing.SizeF(3.285417!, 0.2770833!)
        '
        'Shape39
        '
        Me.Shape39.Location = CType(resources.GetObject("Shape39.Location"), System.Drawing.PointF)
        Me.Shape39.Name = "Shape39"
        Me.Shape39.Size = New System.Drawing.SizeF(2.01875!, 0.2770833!)
        '
        'txtNotes
        '
        Me.txtNotes.DistinctField = Nothing
        Me.txtNotes.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNotes.Location = CType(resources.GetObject("txtNotes.Location"), System.Drawing.PointF)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.OutputFormat = Nothing
        Me.txtNotes.Size = New System.Drawing.SizeF(6.833333!, 1.520833!)
        Me.txtNotes.Text = Nothing
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label75.HyperLink = Nothing
        Me.Label75.Location = CType(resources.GetObject("Label75.Location"), System.Drawing.PointF)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.SizeF(2.604167!, 0.1736111!)
        Me.Label75.Text = "exklusive kostnader för vissa material"
        Me.Label75.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(1.677083!, 0.1770833!)
        Me.Label4.Text = "- bilaga till"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(1.927083!, 0.15625!)
        Me.Label3.Text = "KOSTNADSBERÄKNING"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.7708333!, 0.15625!)
        Me.Label5.Text = "Ärendenummer"
        '
        'Line18
        '
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.X1 = 2.96875!
        Me.Line18.X2 = 3.177083!
        Me.Line18.Y1 = 0.4166667!
        Me.Line18.Y2 = 0.4166667!
        '
        'Line19
        '
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.X1 = 3.072917!
        Me.Line19.X2 = 3.072917!
        Me.Line19.Y1 = 0.3125!
        Me.Line19.Y2 = 0.5381944!
        '
        'Image1
        '
        Me.Image1.HyperLink = Nothing
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.LineColor = System.Drawing.Color.Black
        Me.Image1.LineWeight = 1.0!
        Me.Image1.Location = CType(resources.GetObject("Image1.Location"), System.Drawing.PointF)
        Me.Image1.Name = "Image1"
        Me.Image1.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.Image1.Size = New System.Drawing.SizeF(2.34375!, 0.3958333!)
        '
        'txtCaseNo
        '
        Me.txtCaseNo.DistinctField = Nothing
        Me.txtCaseNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtCaseNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCaseNo.Location = CType(resources.GetObject("txtCaseNo.Location"), System.Drawing.PointF)
        Me.txtCaseNo.Name = "txtCaseNo"
        Me.txtCaseNo.OutputFormat = Nothing
        Me.txtCaseNo.Size = New System.Drawing.SizeF(0.4375!, 0.15625!)
        Me.txtCaseNo.Text = Nothing
        '
        'Label44
        '
        Me.Label44.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label44.HyperLink = Nothing
        Me.Label44.Location = CType(resources.GetObject("Label44.Location"), System.Drawing.PointF)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.SizeF(0.8680556!, 0.2777778!)
        Me.Label44.Text = "Protetik åtgärd"
        Me.Label44.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label45
        '
        Me.Label45.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label45.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label45.HyperLink = Nothing
        Me.Label45.Location = CType(resources.GetObject("Label45.Location"), System.Drawing.PointF)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.SizeF(0.8680556!, 0.2777778!)
        Me.Label45.Text = "Antal"
        Me.Label45.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label46
        '
        Me.Label46.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label46.HyperLink = Nothing
        Me.Label46.Location = CType(resources.GetObject("Label46.Location"), System.Drawing.PointF)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.SizeF(0.8680556!, 0.2777778!)
        Me.Label46.Text = "Tandläkarens pris per åtgärd"
        Me.Label46.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label47
        '
        Me.Label47.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label47.HyperLink = Nothing
        Me.Label47.Location = CType(resources.GetObject("Label47.Location"), System.Drawing.PointF)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.SizeF(0.8680556!, 0.2777778!)
        Me.Label47.Text = "Summa"
        Me.Label47.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtRateNo1
        '
        Me.txtRateNo1.DistinctField = Nothing
        Me.txtRateNo1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo1.Location = CType(resources.GetObject("txtRateNo1.Location"), System.Drawing.PointF)
        Me.txtRateNo1.Name = "txtRateNo1"
        Me.txtRateNo1.OutputFormat = Nothing
        Me.txtRateNo1.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo1.Text = Nothing
        Me.txtRateNo1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf1
        '
        Me.txtNoOf1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf1.DistinctField = Nothing
        Me.txtNoOf1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf1.Location = CType(resources.GetObject("txtNoOf1.Location"), System.Drawing.PointF)
        Me.txtNoOf1.Name = "txtNoOf1"
        Me.txtNoOf1.OutputFormat = Nothing
        Me.txtNoOf1.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf1.Text = Nothing
        Me.txtNoOf1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount1
        '
        Me.txtAmount1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount1.DistinctField = Nothing
        Me.txtAmount1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount1.Location = CType(resources.GetObject("txtAmount1.Location"), System.Drawing.PointF)
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.OutputFormat = Nothing
        Me.txtAmount1.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount1.Text = Nothing
        Me.txtAmount1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum1
        '
        Me.txtSum1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum1.DistinctField = Nothing
        Me.txtSum1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum1.Location = CType(resources.GetObject("txtSum1.Location"), System.Drawing.PointF)
        Me.txtSum1.Name = "txtSum1"
        Me.txtSum1.OutputFormat = Nothing
        Me.txtSum1.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum1.Text = Nothing
        Me.txtSum1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo2
        '
        Me.txtRateNo2.DistinctField = Nothing
        Me.txtRateNo2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo2.Location = CType(resources.GetObject("txtRateNo2.Location"), System.Drawing.PointF)
        Me.txtRateNo2.Name = "txtRateNo2"
        Me.txtRateNo2.OutputFormat = Nothing
        Me.txtRateNo2.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo2.Text = Nothing
        Me.txtRateNo2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf2
        '
        Me.txtNoOf2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf2.DistinctField = Nothing
        Me.txtNoOf2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf2.Location = CType(resources.GetObject("txtNoOf2.Location"), System.Drawing.PointF)
        Me.txtNoOf2.Name = "txtNoOf2"
        Me.txtNoOf2.OutputFormat = Nothing
        Me.txtNoOf2.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf2.Text = Nothing
        Me.txtNoOf2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount2
        '
        Me.txtAmount2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount2.DistinctField = Nothing
        Me.txtAmount2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount2.Location = CType(resources.GetObject("txtAmount2.Location"), System.Drawing.PointF)
        Me.txtAmount2.Name = "txtAmount2"
        Me.txtAmount2.OutputFormat = Nothing
        Me.txtAmount2.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount2.Text = Nothing
        Me.txtAmount2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum2
        '
        Me.txtSum2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum2.DistinctField = Nothing
        Me.txtSum2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum2.Location = CType(resources.GetObject("txtSum2.Location"), System.Drawing.PointF)
        Me.txtSum2.Name = "txtSum2"
        Me.txtSum2.OutputFormat = Nothing
        Me.txtSum2.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum2.Text = Nothing
        Me.txtSum2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo3
        '
        Me.txtRateNo3.DistinctField = Nothing
        Me.txtRateNo3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo3.Location = CType(resources.GetObject("txtRateNo3.Location"), System.Drawing.PointF)
        Me.txtRateNo3.Name = "txtRateNo3"
        Me.txtRateNo3.OutputFormat = Nothing
        Me.txtRateNo3.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo3.Text = Nothing
        Me.txtRateNo3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf3
        '
        Me.txtNoOf3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf3.DistinctField = Nothing
        Me.txtNoOf3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf3.Location = CType(resources.GetObject("txtNoOf3.Location"), System.Drawing.PointF)
        Me.txtNoOf3.Name = "txtNoOf3"
        Me.txtNoOf3.OutputFormat = Nothing
        Me.txtNoOf3.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf3.Text = Nothing
        Me.txtNoOf3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount3
        '
        Me.txtAmount3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount3.DistinctField = Nothing
        Me.txtAmount3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount3.Location = CType(resources.GetObject("txtAmount3.Location"), System.Drawing.PointF)
        Me.txtAmount3.Name = "txtAmount3"
        Me.txtAmount3.OutputFormat = Nothing
        Me.txtAmount3.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount3.Text = Nothing
        Me.txtAmount3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum3
        '
        Me.txtSum3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum3.DistinctField = Nothing
        Me.txtSum3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum3.Location = CType(resources.GetObject("txtSum3.Location"), System.Drawing.PointF)
        Me.txtSum3.Name = "txtSum3"
        Me.txtSum3.OutputFormat = Nothing
        Me.txtSum3.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum3.Text = Nothing
        Me.txtSum3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo4
        '
        Me.txtRateNo4.DistinctField = Nothing
        Me.txtRateNo4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo4.Location = CType(resources.GetObject("txtRateNo4.Location"), System.Drawing.PointF)
        Me.txtRateNo4.Name = "txtRateNo4"
        Me.txtRateNo4.OutputFormat = Nothing
        Me.txtRateNo4.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo4.Text = Nothing
        Me.txtRateNo4.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf4
        '
        Me.txtNoOf4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf4.DistinctField = Nothing
        Me.txtNoOf4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf4.Location = CType(resources.GetObject("txtNoOf4.Location"), System.Drawing.PointF)
        Me.txtNoOf4.Name = "txtNoOf4"
        Me.txtNoOf4.OutputFormat = Nothing
        Me.txtNoOf4.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf4.Text = Nothing
        Me.txtNoOf4.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount4
        '
        Me.txtAmount4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount4.DistinctField = Nothing
        Me.txtAmount4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount4.Location = CType(resources.GetObject("txtAmount4.Location"), System.Drawing.PointF)
        Me.txtAmount4.Name = "txtAmount4"
        Me.txtAmount4.OutputFormat = Nothing
        Me.txtAmount4.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount4.Text = Nothing
        Me.txtAmount4.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum4
        '
        Me.txtSum4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum4.DistinctField = Nothing
        Me.txtSum4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum4.Location = CType(resources.GetObject("txtSum4.Location"), System.Drawing.PointF)
        Me.txtSum4.Name = "txtSum4"
        Me.txtSum4.OutputFormat = Nothing
        Me.txtSum4.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum4.Text = Nothing
        Me.txtSum4.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo5
        '
        Me.txtRateNo5.DistinctField = Nothing
        Me.txtRateNo5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo5.Location = CType(resources.GetObject("txtRateNo5.Location"), System.Drawing.PointF)
        Me.txtRateNo5.Name = "txtRateNo5"
        Me.txtRateNo5.OutputFormat = Nothing
        Me.txtRateNo5.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo5.Text = Nothing
        Me.txtRateNo5.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf5
        '
        Me.txtNoOf5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf5.DistinctField = Nothing
        Me.txtNoOf5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf5.Location = CType(resources.GetObject("txtNoOf5.Location"), System.Drawing.PointF)
        Me.txtNoOf5.Name = "txtNoOf5"
        Me.txtNoOf5.OutputFormat = Nothing
        Me.txtNoOf5.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf5.Text = Nothing
        Me.txtNoOf5.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount5
        '
        Me.txtAmount5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount5.DistinctField = Nothing
        Me.txtAmount5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount5.Location = CType(resources.GetObject("txtAmount5.Location"), System.Drawing.PointF)
        Me.txtAmount5.Name = "txtAmount5"
        Me.txtAmount5.OutputFormat = Nothing
        Me.txtAmount5.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount5.Text = Nothing
        Me.txtAmount5.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum5
        '
        Me.txtSum5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum5.DistinctField = Nothing
        Me.txtSum5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum5.Location = CType(resources.GetObject("txtSum5.Location"), System.Drawing.PointF)
        Me.txtSum5.Name = "txtSum5"
        Me.txtSum5.OutputFormat = Nothing
        Me.txtSum5.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum5.Text = Nothing
        Me.txtSum5.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo6
        '
        Me.txtRateNo6.DistinctField = Nothing
        Me.txtRateNo6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo6.Location = CType(resources.GetObject("txtRateNo6.Location"), System.Drawing.PointF)
        Me.txtRateNo6.Name = "txtRateNo6"
        Me.txtRateNo6.OutputFormat = Nothing
        Me.txtRateNo6.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo6.Text = Nothing
        Me.txtRateNo6.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf6
        '
        Me.txtNoOf6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf6.DistinctField = Nothing
        Me.txtNoOf6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf6.Location = CType(resources.GetObject("txtNoOf6.Location"), System.Drawing.PointF)
        Me.txtNoOf6.Name = "txtNoOf6"
        Me.txtNoOf6.OutputFormat = Nothing
        Me.txtNoOf6.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf6.Text = Nothing
        Me.txtNoOf6.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount6
        '
        Me.txtAmount6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount6.DistinctField = Nothing
        Me.txtAmount6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount6.Location = CType(resources.GetObject("txtAmount6.Location"), System.Drawing.PointF)
        Me.txtAmount6.Name = "txtAmount6"
        Me.txtAmount6.OutputFormat = Nothing
        Me.txtAmount6.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount6.Text = Nothing
        Me.txtAmount6.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum6
        '
        Me.txtSum6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum6.DistinctField = Nothing
        Me.txtSum6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum6.Location = CType(resources.GetObject("txtSum6.Location"), System.Drawing.PointF)
        Me.txtSum6.Name = "txtSum6"
        Me.txtSum6.OutputFormat = Nothing
        Me.txtSum6.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum6.Text = Nothing
        Me.txtSum6.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo7
        '
        Me.txtRateNo7.DistinctField = Nothing
        Me.txtRateNo7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo7.Location = CType(resources.GetObject("txtRateNo7.Location"), System.Drawing.PointF)
        Me.txtRateNo7.Name = "txtRateNo7"
        Me.txtRateNo7.OutputFormat = Nothing
        Me.txtRateNo7.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo7.Text = Nothing
        Me.txtRateNo7.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf7
        '
        Me.txtNoOf7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf7.DistinctField = Nothing
        Me.txtNoOf7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf7.Location = CType(resources.GetObject("txtNoOf7.Location"), System.Drawing.PointF)
        Me.txtNoOf7.Name = "txtNoOf7"
        Me.txtNoOf7.OutputFormat = Nothing
        Me.txtNoOf7.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf7.Text = Nothing
        Me.txtNoOf7.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount7
        '
        Me.txtAmount7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount7.DistinctField = Nothing
        Me.txtAmount7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount7.Location = CType(resources.GetObject("txtAmount7.Location"), System.Drawing.PointF)
        Me.txtAmount7.Name = "txtAmount7"
        Me.txtAmount7.OutputFormat = Nothing
        Me.txtAmount7.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount7.Text = Nothing
        Me.txtAmount7.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum7
        '
        Me.txtSum7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum7.DistinctField = Nothing
        Me.txtSum7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum7.Location = CType(resources.GetObject("txtSum7.Location"), System.Drawing.PointF)
        Me.txtSum7.Name = "txtSum7"
        Me.txtSum7.OutputFormat = Nothing
        Me.txtSum7.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum7.Text = Nothing
        Me.txtSum7.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo8
        '
        Me.txtRateNo8.DistinctField = Nothing
        Me.txtRateNo8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo8.Location = CType(resources.GetObject("txtRateNo8.Location"), System.Drawing.PointF)
        Me.txtRateNo8.Name = "txtRateNo8"
        Me.txtRateNo8.OutputFormat = Nothing
        Me.txtRateNo8.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo8.Text = Nothing
        Me.txtRateNo8.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf8
        '
        Me.txtNoOf8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf8.DistinctField = Nothing
        Me.txtNoOf8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf8.Location = CType(resources.GetObject("txtNoOf8.Location"), System.Drawing.PointF)
        Me.txtNoOf8.Name = "txtNoOf8"
        Me.txtNoOf8.OutputFormat = Nothing
        Me.txtNoOf8.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf8.Text = Nothing
        Me.txtNoOf8.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount8
        '
        Me.txtAmount8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount8.DistinctField = Nothing
        Me.txtAmount8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount8.Location = CType(resources.GetObject("txtAmount8.Location"), System.Drawing.PointF)
        Me.txtAmount8.Name = "txtAmount8"
        Me.txtAmount8.OutputFormat = Nothing
        Me.txtAmount8.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount8.Text = Nothing
        Me.txtAmount8.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum8
        '
        Me.txtSum8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum8.DistinctField = Nothing
        Me.txtSum8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum8.Location = CType(resources.GetObject("txtSum8.Location"), System.Drawing.PointF)
        Me.txtSum8.Name = "txtSum8"
        Me.txtSum8.OutputFormat = Nothing
        Me.txtSum8.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum8.Text = Nothing
        Me.txtSum8.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo9
        '
        Me.txtRateNo9.DistinctField = Nothing
        Me.txtRateNo9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRateNo9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo9.Location = CType(resources.GetObject("txtRateNo9.Location"), System.Drawing.PointF)
        Me.txtRateNo9.Name = "txtRateNo9"
        Me.txtRateNo9.OutputFormat = Nothing
        Me.txtRateNo9.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtRateNo9.Text = Nothing
        Me.txtRateNo9.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf9
        '
        Me.txtNoOf9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf9.DistinctField = Nothing
        Me.txtNoOf9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf9.Location = CType(resources.GetObject("txtNoOf9.Location"), System.Drawing.PointF)
        Me.txtNoOf9.Name = "txtNoOf9"
        Me.txtNoOf9.OutputFormat = Nothing
        Me.txtNoOf9.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf9.Text = Nothing
        Me.txtNoOf9.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount9
        '
        Me.txtAmount9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount9.DistinctField = Nothing
        Me.txtAmount9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount9.Location = CType(resources.GetObject("txtAmount9.Location"), System.Drawing.PointF)
        Me.txtAmount9.Name = "txtAmount9"
        Me.txtAmount9.OutputFormat = Nothing
        Me.txtAmount9.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount9.Text = Nothing
        Me.txtAmount9.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum9
        '
        Me.txtSum9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum9.DistinctField = Nothing
        Me.txtSum9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum9.Location = CType(resources.GetObject("txtSum9.Location"), System.Drawing.PointF)
        Me.txtSum9.Name = "txtSum9"
        Me.txtSum9.OutputFormat = Nothing
        Me.txtSum9.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum9.Text = Nothing
        Me.txtSum9.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo10
        '
        Me.txtRateNo10.DistinctField = Nothing
        Me.txtRateNo10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateNo10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo10.Location = CType(resources.GetObject("txtRateNo10.Location"), System.Drawing.PointF)
        Me.txtRateNo10.Name = "txtRateNo10"
        Me.txtRateNo10.OutputFormat = Nothing
        Me.txtRateNo10.Size = New System.Drawing.SizeF(0.6944444!, 0.2777778!)
        Me.txtRateNo10.Text = "681"
        Me.txtRateNo10.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf10
        '
        Me.txtNoOf10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf10.DistinctField = Nothing
        Me.txtNoOf10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf10.Location = CType(resources.GetObject("txtNoOf10.Location"), System.Drawing.PointF)
        Me.txtNoOf10.Name = "txtNoOf10"
        Me.txtNoOf10.OutputFormat = Nothing
        Me.txtNoOf10.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf10.Text = Nothing
        Me.txtNoOf10.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount10
        '
        Me.txtAmount10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount10.DistinctField = Nothing
        Me.txtAmount10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount10.Location = CType(resources.GetObject("txtAmount10.Location"), System.Drawing.PointF)
        Me.txtAmount10.Name = "txtAmount10"
        Me.txtAmount10.OutputFormat = Nothing
        Me.txtAmount10.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount10.Text = Nothing
        Me.txtAmount10.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum10
        '
        Me.txtSum10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum10.DistinctField = Nothing
        Me.txtSum10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum10.Location = CType(resources.GetObject("txtSum10.Location"), System.Drawing.PointF)
        Me.txtSum10.Name = "txtSum10"
        Me.txtSum10.OutputFormat = Nothing
        Me.txtSum10.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum10.Text = Nothing
        Me.txtSum10.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtRateNo11
        '
        Me.txtRateNo11.DistinctField = Nothing
        Me.txtRateNo11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateNo11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateNo11.Location = CType(resources.GetObject("txtRateNo11.Location"), System.Drawing.PointF)
        Me.txtRateNo11.Name = "txtRateNo11"
        Me.txtRateNo11.OutputFormat = Nothing
        Me.txtRateNo11.Size = New System.Drawing.SizeF(0.6944444!, 0.2777778!)
        Me.txtRateNo11.Text = "682"
        Me.txtRateNo11.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtNoOf11
        '
        Me.txtNoOf11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtNoOf11.DistinctField = Nothing
        Me.txtNoOf11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNoOf11.Location = CType(resources.GetObject("txtNoOf11.Location"), System.Drawing.PointF)
        Me.txtNoOf11.Name = "txtNoOf11"
        Me.txtNoOf11.OutputFormat = Nothing
        Me.txtNoOf11.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtNoOf11.Text = Nothing
        Me.txtNoOf11.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtAmount11
        '
        Me.txtAmount11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAmount11.DistinctField = Nothing
        Me.txtAmount11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmount11.Location = CType(resources.GetObject("txtAmount11.Location"), System.Drawing.PointF)
        Me.txtAmount11.Name = "txtAmount11"
        Me.txtAmount11.OutputFormat = Nothing
        Me.txtAmount11.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtAmount11.Text = Nothing
        Me.txtAmount11.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSum11
        '
        Me.txtSum11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSum11.DistinctField = Nothing
        Me.txtSum11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSum11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSum11.Location = CType(resources.GetObject("txtSum11.Location"), System.Drawing.PointF)
        Me.txtSum11.Name = "txtSum11"
        Me.txtSum11.OutputFormat = Nothing
        Me.txtSum11.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSum11.Text = Nothing
        Me.txtSum11.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field1
        '
        Me.Field1.DistinctField = Nothing
        Me.Field1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Field1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field1.Location = CType(resources.GetObject("Field1.Location"), System.Drawing.PointF)
        Me.Field1.Name = "Field1"
        Me.Field1.OutputFormat = Nothing
        Me.Field1.Size = New System.Drawing.SizeF(0.6944444!, 0.2777778!)
        Me.Field1.Text = "Summa"
        Me.Field1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSumSum
        '
        Me.txtSumSum.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSumSum.DistinctField = Nothing
        Me.txtSumSum.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSumSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSumSum.Location = CType(resources.GetObject("txtSumSum.Location"), System.Drawing.PointF)
        Me.txtSumSum.Name = "txtSumSum"
        Me.txtSumSum.OutputFormat = Nothing
        Me.txtSumSum.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtSumSum.Text = Nothing
        Me.txtSumSum.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field3
        '
        Me.Field3.DistinctField = Nothing
        Me.Field3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Field3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field3.Location = CType(resources.GetObject("Field3.Location"), System.Drawing.PointF)
        Me.Field3.Name = "Field3"
        Me.Field3.OutputFormat = Nothing
        Me.Field3.Size = New System.Drawing.SizeF(0.6944444!, 0.2777778!)
        Me.Field3.Text = "Avgår karens"
        Me.Field3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field4
        '
        Me.Field4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Field4.DistinctField = Nothing
        Me.Field4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field4.Location = CType(resources.GetObject("Field4.Location"), System.Drawing.PointF)
        Me.Field4.Name = "Field4"
        Me.Field4.OutputFormat = Nothing
        Me.Field4.Size = New System.Drawing.SizeF(0.6354167!, 0.28125!)
        Me.Field4.Text = "7 700"
        Me.Field4.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field5
        '
        Me.Field5.DistinctField = Nothing
        Me.Field5.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field5.Location = CType(resources.GetObject("Field5.Location"), System.Drawing.PointF)
        Me.Field5.Name = "Field5"
        Me.Field5.OutputFormat = Nothing
        Me.Field5.Size = New System.Drawing.SizeF(0.6944444!, 0.2777778!)
        Me.Field5.Text = "Total tandv. ersättning"
        Me.Field5.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtTotal
        '
        Me.txtTotal.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtTotal.DistinctField = Nothing
        Me.txtTotal.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTotal.Location = CType(resources.GetObject("txtTotal.Location"), System.Drawing.PointF)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.OutputFormat = Nothing
        Me.txtTotal.Size = New System.Drawing.SizeF(0.8333333!, 0.2777778!)
        Me.txtTotal.Text = Nothing
        Me.txtTotal.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label48.HyperLink = Nothing
        Me.Label48.Location = CType(resources.GetObject("Label48.Location"), System.Drawing.PointF)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.SizeF(0.1979167!, 0.15625!)
        Me.Label48.Text = "1)"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label49.HyperLink = Nothing
        Me.Label49.Location = CType(resources.GetObject("Label49.Location"), System.Drawing.PointF)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.SizeF(0.1979167!, 0.15625!)
        Me.Label49.Text = "2)"
        '
        'Field7
        '
        Me.Field7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Field7.DistinctField = Nothing
        Me.Field7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Field7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field7.Location = CType(resources.GetObject("Field7.Location"), System.Drawing.PointF)
        Me.Field7.Name = "Field7"
        Me.Field7.OutputFormat = Nothing
        Me.Field7.Size = New System.Drawing.SizeF(0.2083333!, 0.2083333!)
        Me.Field7.Text = "(=)"
        Me.Field7.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field8
        '
        Me.Field8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Field8.DistinctField = Nothing
        Me.Field8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Field8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field8.Location = CType(resources.GetObject("Field8.Location"), System.Drawing.PointF)
        Me.Field8.Name = "Field8"
        Me.Field8.OutputFormat = Nothing
        Me.Field8.Size = New System.Drawing.SizeF(0.2083333!, 0.2083333!)
        Me.Field8.Text = "(-)"
        Me.Field8.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Field9
        '
        Me.Field9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Field9.DistinctField = Nothing
        Me.Field9.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field9.Location = CType(resources.GetObject("Field9.Location"), System.Drawing.PointF)
        Me.Field9.Name = "Field9"
        Me.Field9.OutputFormat = Nothing
        Me.Field9.Size = New System.Drawing.SizeF(0.2083333!, 0.2083333!)
        Me.Field9.Text = "(=)"
        Me.Field9.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label32.HyperLink = Nothing
        Me.Label32.Location = CType(resources.GetObject("Label32.Location"), System.Drawing.PointF)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.SizeF(1.625!, 0.2083333!)
        Me.Label32.Text = "Vårdgivareuppgifter"
        Me.Label32.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label65.HyperLink = Nothing
        Me.Label65.Location = CType(resources.GetObject("Label65.Location"), System.Drawing.PointF)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.SizeF(0.53125!, 0.1458333!)
        Me.Label65.Text = "Namn"
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label66.HyperLink = Nothing
        Me.Label66.Location = CType(resources.GetObject("Label66.Location"), System.Drawing.PointF)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.SizeF(0.625!, 0.1458333!)
        Me.Label66.Text = "Postnummer"
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label67.HyperLink = Nothing
        Me.Label67.Location = CType(resources.GetObject("Label67.Location"), System.Drawing.PointF)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.SizeF(0.53125!, 0.1458333!)
        Me.Label67.Text = "Adress"
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label68.HyperLink = Nothing
        Me.Label68.Location = CType(resources.GetObject("Label68.Location"), System.Drawing.PointF)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.SizeF(0.625!, 0.1458333!)
        Me.Label68.Text = "Postort"
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label69.HyperLink = Nothing
        Me.Label69.Location = CType(resources.GetObject("Label69.Location"), System.Drawing.PointF)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.SizeF(1.010417!, 0.1458333!)
        Me.Label69.Text = "Organisationsnummer"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label70.HyperLink = Nothing
        Me.Label70.Location = CType(resources.GetObject("Label70.Location"), System.Drawing.PointF)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.SizeF(1.010417!, 0.1458333!)
        Me.Label70.Text = "Leverantörsnummer"
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label72.HyperLink = Nothing
        Me.Label72.Location = CType(resources.GetObject("Label72.Location"), System.Drawing.PointF)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.SizeF(1.010417!, 0.1458333!)
        Me.Label72.Text = "Personnummer"
        '
        'Label73
        '
        Me.Label73.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label73.HyperLink = Nothing
        Me.Label73.Location = CType(resources.GetObject("Label73.Location"), System.Drawing.PointF)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.SizeF(1.010417!, 0.1458333!)
        Me.Label73.Text = "Namn"
        '
        'Line26
        '
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.X1 = 3.483333!
        Me.Line26.X2 = 3.483333!
        Me.Line26.Y1 = 0.7638889!
        Me.Line26.Y2 = 2.5!
        '
        'Label74
        '
        Me.Label74.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label74.HyperLink = Nothing
        Me.Label74.Location = CType(resources.GetObject("Label74.Location"), System.Drawing.PointF)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.SizeF(2.625!, 0.1736111!)
        Me.Label74.Text = "Kostnader för protetiska ersättningar,"
        Me.Label74.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Line27
        '
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.X1 = 0!
        Me.Line27.X2 = 3.483333!
        Me.Line27.Y1 = 3.214583!
        Me.Line27.Y2 = 3.214583!
        '
        'Line28
        '
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.X1 = 0!
        Me.Line28.X2 = 3.483333!
        Me.Line28.Y1 = 3.53125!
        Me.Line28.Y2 = 3.53125!
        '
        'Line29
        '
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.X1 = 0!
        Me.Line29.X2 = 3.483333!
        Me.Line29.Y1 = 3.847917!
        Me.Line29.Y2 = 3.847917!
        '
        'Line30
        '
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.X1 = 0!
        Me.Line30.X2 = 3.483333!
        Me.Line30.Y1 = 4.164583!
        Me.Line30.Y2 = 4.164583!
        '
        'Line31
        '
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.X1 = 0!
        Me.Line31.X2 = 3.483333!
        Me.Line31.Y1 = 4.48125!
        Me.Line31.Y2 = 4.48125!
        '
        'Line32
        '
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.X1 = 0!
        Me.Line32.X2 = 3.483333!
        Me.Line32.Y1 = 4.797917!
        Me.Line32.Y2 = 4.797917!
        '
        'Line33
        '
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.X1 = 0!
        Me.Line33.X2 = 3.483333!
        Me.Line33.Y1 = 5.114583!
        Me.Line33.Y2 = 5.114583!
        '
        'Line34
        '
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.X1 = 0!
        Me.Line34.X2 = 3.483333!
        Me.Line34.Y1 = 5.43125!
        Me.Line34.Y2 = 5.43125!
        '
        'Line35
        '
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.X1 = 0!
        Me.Line35.X2 = 3.483333!
        Me.Line35.Y1 = 5.747917!
        Me.Line35.Y2 = 5.747917!
        '
        'Line36
        '
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.X1 = 0!
        Me.Line36.X2 = 3.483333!
        Me.Line36.Y1 = 6.064583!
        Me.Line36.Y2 = 6.064583!
        '
        'Line38
        '
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.X1 = 0.875!
        Me.Line38.X2 = 0.875!
        Me.Line38.Y1 = 2.864583!
        Me.Line38.Y2 = 6.697917!
        '
        'Line39
        '
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.X1 = 1.741667!
        Me.Line39.X2 = 1.741667!
        Me.Line39.Y1 = 2.864583!
        Me.Line39.Y2 = 6.697917!
        '
        'Line40
        '
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.X1 = 2.614583!
        Me.Line40.X2 = 2.614583!
        Me.Line40.Y1 = 2.864583!
        Me.Line40.Y2 = 7.647917!
        '
        'Line41
        '
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.X1 = 2.614583!
        Me.Line41.X2 = 3.472917!
        Me.Line41.Y1 = 7.014583!
        Me.Line41.Y2 = 7.014583!
        '
        'Line42
        '
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.X1 = 2.614583!
        Me.Line42.X2 = 3.472917!
        Me.Line42.Y1 = 7.33125!
        Me.Line42.Y2 = 7.33125!
        '
        'Line43
        '
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.X1 = 3.472917!
        Me.Line43.X2 = 3.472917!
        Me.Line43.Y1 = 2.864583!
        Me.Line43.Y2 = 7.647917!
        '
        'Shape41
        '
        Me.Shape41.Location = CType(resources.GetObject("Shape41.Location"), System.Drawing.PointF)
        Me.Shape41.Name = "Shape41"
        Me.Shape41.Size = New System.Drawing.SizeF(3.364583!, 4.75!)
        '
        'Line44
        '
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.X1 = 2.614583!
        Me.Line44.X2 = 3.472917!
        Me.Line44.Y1 = 7.647917!
        Me.Line44.Y2 = 7.647917!
        '
        'Line45
        '
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.X1 = 3.5625!
        Me.Line45.X2 = 6.916667!
        Me.Line45.Y1 = 3.214583!
        Me.Line45.Y2 = 3.214583!
        '
        'Line46
        '
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.X1 = 3.572917!
        Me.Line46.X2 = 6.927083!
        Me.Line46.Y1 = 3.53125!
        Me.Line46.Y2 = 3.53125!
        '
        'Line47
        '
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.X1 = 3.572917!
        Me.Line47.X2 = 6.927083!
        Me.Line47.Y1 = 3.854167!
        Me.Line47.Y2 = 3.854167!
        '
        'Line48
        '
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.X1 = 3.5625!
        Me.Line48.X2 = 6.916667!
        Me.Line48.Y1 = 4.166667!
        Me.Line48.Y2 = 4.166667!
        '
        'Line49
        '
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.X1 = 3.5625!
        Me.Line49.X2 = 6.916667!
        Me.Line49.Y1 = 4.479167!
        Me.Line49.Y2 = 4.479167!
        '
        'Line50
        '
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.X1 = 3.5625!
        Me.Line50.X2 = 6.916667!
        Me.Line50.Y1 = 4.802083!
        Me.Line50.Y2 = 4.802083!
        '
        'Line51
        '
        Me.Line51.LineWeight = 1.0!
        Me.Line51.Name = "Line51"
        Me.Line51.X1 = 3.572917!
        Me.Line51.X2 = 6.927083!
        Me.Line51.Y1 = 5.114583!
        Me.Line51.Y2 = 5.114583!
        '
        'Line52
        '
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.X1 = 3.5625!
        Me.Line52.X2 = 6.916667!
        Me.Line52.Y1 = 5.427083!
        Me.Line52.Y2 = 5.427083!
        '
        'Line53
        '
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.X1 = 3.5625!
        Me.Line53.X2 = 6.916667!
        Me.Line53.Y1 = 5.75!
        Me.Line53.Y2 = 5.75!
        '
        'Line54
        '
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.X1 = 3.572917!
        Me.Line54.X2 = 6.927083!
        Me.Line54.Y1 = 6.0625!
        Me.Line54.Y2 = 6.0625!
        '
        'Line56
        '
        Me.Line56.LineWeight = 1.0!
        Me.Line56.Name = "Line56"
        Me.Line56.X1 = 3.572917!
        Me.Line56.X2 = 6.927083!
        Me.Line56.Y1 = 6.385417!
        Me.Line56.Y2 = 6.385417!
        '
        'Line57
        '
        Me.Line57.LineWeight = 1.0!
        Me.Line57.Name = "Line57"
        Me.Line57.X1 = 3.5625!
        Me.Line57.X2 = 6.916667!
        Me.Line57.Y1 = 6.697917!
        Me.Line57.Y2 = 6.697917!
        '
        'Line58
        '
        Me.Line58.LineWeight = 1.0!
        Me.Line58.Name = "Line58"
        Me.Line58.X1 = 3.5625!
        Me.Line58.X2 = 6.916667!
        Me.Line58.Y1 = 7.010417!
        Me.Line58.Y2 = 7.010417!
        '
        'Line59
        '
        Me.Line59.LineWeight = 1.0!
        Me.Line59.Name = "Line59"
        Me.Line59.X1 = 3.572917!
        Me.Line59.X2 = 6.927083!
        Me.Line59.Y1 = 7.333333!
        Me.Line59.Y2 = 7.333333!
        '
        'Shape20
        '
        Me.Shape20.Location = CType(resources.GetObject("Shape20.Location"), System.Drawing.PointF)
        Me.Shape20.Name = "Shape20"
        Me.Shape20.Size = New System.Drawing.SizeF(1.677083!, 0.2708333!)
        '
        'Line24
        '
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.X1 = 6.836805!
        Me.Line24.X2 = 6.611111!
        Me.Line24.Y1 = 10.31944!
        Me.Line24.Y2 = 10.31944!
        '
        'Line25
        '
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.X1 = 6.729167!
        Me.Line25.X2 = 6.729167!
        Me.Line25.Y1 = 10.24306!
        Me.Line25.Y2 = 10.43403!
        '
        'Label149
        '
        Me.Label149.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label149.HyperLink = Nothing
        Me.Label149.Location = CType(resources.GetObject("Label149.Location"), System.Drawing.PointF)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.SizeF(2.40625!, 0.1458333!)
        Me.Label149.Text = "Övriga upplysningar"
        '
        'Line37
        '
        Me.Line37.LineWeight = 2.0!
        Me.Line37.Name = "Line37"
        Me.Line37.X1 = 0!
        Me.Line37.X2 = 3.483333!
        Me.Line37.Y1 = 6.697917!
        Me.Line37.Y2 = 6.697917!
        '
        'Line60
        '
        Me.Line60.LineWeight = 1.0!
        Me.Line60.Name = "Line60"
        Me.Line60.X1 = 0!
        Me.Line60.X2 = 3.483333!
        Me.Line60.Y1 = 2.864583!
        Me.Line60.Y2 = 2.864583!
        '
        'Line61
        '
        Me.Line61.LineWeight = 1.0!
        Me.Line61.Name = "Line61"
        Me.Line61.X1 = 0!
        Me.Line61.X2 = 3.483333!
        Me.Line61.Y1 = 6.38125!
        Me.Line61.Y2 = 6.38125!
        '
        'Line62
        '
        Me.Line62.LineWeight = 1.0!
        Me.Line62.Name = "Line62"
        Me.Line62.X1 = 0!
        Me.Line62.X2 = 0!
        Me.Line62.Y1 = 2.864583!
        Me.Line62.Y2 = 6.697917!
        '
        'Label150
        '
        Me.Label150.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label150.HyperLink = Nothing
        Me.Label150.Location = CType(resources.GetObject("Label150.Location"), System.Drawing.PointF)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.SizeF(1.21875!, 0.1458333!)
        Me.Label150.Text = "ankomstdatum"
        '
        'Label151
        '
        Me.Label151.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label151.HyperLink = Nothing
        Me.Label151.Location = CType(resources.GetObject("Label151.Location"), System.Drawing.PointF)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.SizeF(1.3125!, 0.1458333!)
        Me.Label151.Text = "Försäkringskassans"
        '
        'Label152
        '
        Me.Label152.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label152.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label152.HyperLink = Nothing
        Me.Label152.Location = CType(resources.GetObject("Label152.Location"), System.Drawing.PointF)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.SizeF(1.677083!, 0.1770833!)
        Me.Label152.Text = "förhandsprövning"
        '
        'Label153
        '
        Me.Label153.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label153.HyperLink = Nothing
        Me.Label153.Location = CType(resources.GetObject("Label153.Location"), System.Drawing.PointF)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.SizeF(2.604167!, 0.1736111!)
        Me.Label153.Text = "Försäkringskassans anteckningar"
        Me.Label153.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'Line63
        '
        Me.Line63.LineWeight = 1.0!
        Me.Line63.Name = "Line63"
        Me.Line63.X1 = 3.447917!
        Me.Line63.X2 = 3.236111!
        Me.Line63.Y1 = 2.666667!
        Me.Line63.Y2 = 2.666667!
        '
        'Line64
        '
        Me.Line64.LineWeight = 1.0!
        Me.Line64.Name = "Line64"
        Me.Line64.X1 = 3.340278!
        Me.Line64.X2 = 3.340278!
        Me.Line64.Y1 = 2.579861!
        Me.Line64.Y2 = 2.777778!
        '
        'Line65
        '
        Me.Line65.LineWeight = 1.0!
        Me.Line65.Name = "Line65"
        Me.Line65.X1 = 6.8125!
        Me.Line65.X2 = 6.597222!
        Me.Line65.Y1 = 2.666667!
        Me.Line65.Y2 = 2.666667!
        '
        'Line66
        '
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.X1 = 6.708333!
        Me.Line66.X2 = 6.708333!
        Me.Line66.Y1 = 2.579861!
        Me.Line66.Y2 = 2.777778!
        '
        'Line67
        '
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.X1 = 0.9548611!
        Me.Line67.X2 = 0.7638889!
        Me.Line67.Y1 = 6.822917!
        Me.Line67.Y2 = 6.822917!
        '
        'Line68
        '
        Me.Line68.LineWeight = 1.0!
        Me.Line68.Name = "Line68"
        Me.Line68.X1 = 0.8680556!
        Me.Line68.X2 = 0.8680556!
        Me.Line68.Y1 = 6.736111!
        Me.Line68.Y2 = 6.944445!
        '
        'Label154
        '
        Me.Label154.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label154.HyperLink = Nothing
        Me.Label154.Location = CType(resources.GetObject("Label154.Location"), System.Drawing.PointF)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.SizeF(6.854167!, 0.1458333!)
        Me.Label154.Text = "Övriga upplysningar kan till exempel innehålla motiv om priset avviker från folkt" & _
            "andvårdens pris som är vägledande vid försäkringskassans bedömning."
        '
        'Label155
        '
        Me.Label155.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label155.HyperLink = Nothing
        Me.Label155.Location = CType(resources.GetObject("Label155.Location"), System.Drawing.PointF)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.SizeF(2.125!, 0.1458333!)
        Me.Label155.Text = "Vid behov av ytterligare utrymme, bifoga bilaga"
        '
        'Label156
        '
        Me.Label156.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label156.HyperLink = Nothing
        Me.Label156.Location = CType(resources.GetObject("Label156.Location"), System.Drawing.PointF)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.SizeF(2.895833!, 0.1458333!)
        Me.Label156.Text = "1) Max 2 900 kr/titankomponenter vid enstegsbehandling"
        '
        'Label157
        '
        Me.Label157.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label157.HyperLink = Nothing
        Me.Label157.Location = CType(resources.GetObject("Label157.Location"), System.Drawing.PointF)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.SizeF(2.885417!, 0.1458333!)
        Me.Label157.Text = "2) Max 3 200 kr/titankomponenter vid tvåstegsbehandling"
        '
        'Label158
        '
        Me.Label158.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label158.HyperLink = Nothing
        Me.Label158.Location = CType(resources.GetObject("Label158.Location"), System.Drawing.PointF)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.SizeF(1.625!, 0.2083333!)
        Me.Label158.Text = "Patientuppgifter"
        Me.Label158.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'rptSEPreRequestCost
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.958333!
        Me.Sections.Add(Me.Detail)
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvOrgData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvLevNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaseNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateNo11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSum11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Opened in ReportStart, read and advanced by Detail_Format, and closed in ReportEnd. Its
    ''' cursor position carries over from one Format call to the next, and that is how later pages
    ''' continue where the previous page stopped.
    ''' </summary>
    Private rsCost As ADODB.Recordset
    ''' <summary>
    ''' Must be set before the report runs. Left at 0, the query selects the rows whose
    ''' SEPreRequest_ID is 0.
    ''' </summary>
    Public lngPreRequestID As Long
    ''' <summary>
    ''' Set when a page's nine rows are full, to end the current Format pass. It is cleared again at
    ''' the end of Detail_Format.
    ''' </summary>
    Dim bStop As Boolean
    ''' <summary>
    ''' Counts every record read across all Format calls, whether or not it was listed.
    ''' Detail_Format compares it with rsCost.RecordCount to detect the final record.
    ''' </summary>
    Dim lngRecords As Long
    ''' <summary>
    ''' Incremented when a page's nine rows are full. A difference from intPages2 at the start of
    ''' the next pass means the grid must be cleared.
    ''' </summary>
    Dim intPages As Integer
    ''' <summary>
    ''' Copies intPages once the grid has been cleared for the new page, so the clearing happens
    ''' only once per page.
    ''' </summary>
    Dim intPages2 As Integer
    ''' <summary>
    ''' Next grid row, from 1 to 9, that the search examines. It reaches 10 only after row 9 is
    ''' filled, and that is the page-full signal.
    ''' </summary>
    Dim intPos As Integer
    ''' <summary>
    ''' Row chosen for the current record. Values 10 and 11 are only set by the 681 and 682
    ''' branches.
    ''' </summary>
    Dim intRow As Integer
    ''' <summary>
    ''' Quantity for the current record after scaling by SelectNoOf. When the chosen row already has
    ''' a count, it is then merged with that count before being written.
    ''' </summary>
    Dim intNoOf As Integer
    ''' <summary>
    ''' Unit price from the Amount column. It is also compared against the amount already shown in a
    ''' row to decide whether that row can be reused.
    ''' </summary>
    Dim dblAmount As Double
    ''' <summary>
    ''' Starts as this record's line total. When the chosen cell already has a sum, it then becomes
    ''' the merged cell total.
    ''' </summary>
    Dim dblSum As Double
    ''' <summary>
    ''' Running total of every listed record's own line sum across all pages. It is never reset
    ''' during the run, so the final page shows the whole request.
    ''' </summary>
    Dim dblSumSum As Double
    ''' <summary>
    ''' Passed as the last argument to Svensk.TVRBasProtProt65 and read right after the call. Only a
    ''' True value there lists the row.
    ''' </summary>
    Dim bProtetik As Boolean
    Dim lngRateNo As Long
    Dim bProtetikExists As Boolean
    Dim strZipCode As String
    ''' <summary>
    ''' Records whether a grid row has been chosen for the current record. It is reset for each
    ''' listed candidate.
    ''' </summary>
    Dim bFound As Boolean
    Dim bLastPage As Boolean
    ''' <summary>
    ''' Releases the recordset opened in ReportStart once the run is finished.
    ''' </summary>
    Private Sub rptSEPreRequestCost_ReportEnd(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportEnd
        rsCost.Close()
        rsCost = Nothing
    End Sub

    ''' <summary>
    ''' Opens the cost rows once per run. ReportEnd closes them, and Detail_Format assumes rsCost is
    ''' open.
    ''' </summary>
    Private Sub rptSEPreRequestCost_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportStart
        ' Built by concatenation. lngPreRequestID is a Long, so only its number text enters the
        ' WHERE clause.
        Dim strSQL As String
        ' A new recordset is created for each run, so ReportEnd can close it without affecting
        ' another run.
        rsCost = New ADODB.Recordset
        ' A client-side static cursor gives a real RecordCount. The last-record tests compare
        ' lngRecords against it.
        rsCost.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' GROUP BY folds identical rows into one, and SelectNoOf counts how many were folded.
        ' TempRateNo maps 681 to -2 and 682 to -1, so those two codes sort before every ordinary
        ' code.
        strSQL = "SELECT Count(SEPreRequestEstimateRowsID) AS SelectNoOf, " & _
        "(case RateNo when 681 then -2 when 682 then -1 else RateNo end)  AS TempRateNo, " & _
        "RateNo, InternalCode, Debit, IncrComp, NoOf, Amount, RegDate " & _
        "FROM SEPreRequestEstimateRows " & _
        "WHERE SEPreRequest_ID = " & lngPreRequestID & " " & _
        "GROUP BY RateNo, Amount, InternalCode, Debit, IncrComp, NoOf, RegDate " & _
        "ORDER BY TempRateNo"

        ' A static, read-only cursor is opened on UpgradeSupport.AdoCon. Combined with the client
        ' cursor location, it gives the exact RecordCount that the last-record test needs.
        rsCost.Open(strSQL, UpgradeSupport.AdoCon, _
                    ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Disconnecting leaves the client-side data readable for the rest of the run.
        rsCost.ActiveConnection = Nothing

        ' Both page counters start equal, so the first Format call does not clear the grid.
        intPages = 1
        intPages2 = 1
        ' Placement on the first page starts at grid row 1.
        intPos = 1
    End Sub

    ''' <summary>
    ''' Each Format call fills one page. It reads records in order, places each listed record into
    ''' one of the 11 grid rows, and stops when row 9 is filled (bStop) or the recordset reaches
    ''' EOF. Because rsCost, the page counters, intPos and dblSumSum all persist between calls, the
    ''' next call clears the grid and continues with the next record. LayoutAction includes
    ''' PrintSection only when rsCost is already at EOF. Otherwise it is MoveLayout plus NextRecord.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal eArgs As EventArgs) Handles Detail.Format
        Dim iCounter As Integer

        ' When rsCost has no rows, or all of them were read earlier, nothing is placed or totalled
        ' in this call. The grid keeps its current texts, and only bStop is reset below.
        If rsCost.EOF = False Then
            ' bStop is checked on every iteration, so a full page ends the loop right after the
            ' record that filled row 9.
            While rsCost.EOF = False And bStop = False
                ' A page counter bumped by the previous pass means a new page. Placement restarts
                ' at row 1 and every cell is emptied.
                If intPages <> intPages2 Then
                    intPages2 = intPages
                    intPos = 1

                    For iCounter = 1 To 11
                        ' txtRateNo10 and txtRateNo11 hold the fixed texts 681 and 682, so only
                        ' codes 1–9 are cleared.
                        If iCounter < 10 Then
                            ' The clear uses the same name-based lookup as the placement code, so
                            ' the control names must stay in step with both loops.
                            CType(Me.Detail.Controls("txtRateNo" & iCounter), DataDynamics.ActiveReports.TextBox).Text = ""
                        End If
                        CType(Me.Detail.Controls("txtAmount" & iCounter), DataDynamics.ActiveReports.TextBox).Text = ""
                        CType(Me.Detail.Controls("txtNoOf" & iCounter), DataDynamics.ActiveReports.TextBox).Text = ""
                        CType(Me.Detail.Controls("txtSum" & iCounter), DataDynamics.ActiveReports.TextBox).Text = ""
                    Next

                End If
                ' Every record is counted, including ones skipped below. The last-record tests
                ' against RecordCount still hold when the final row is not listed.
                lngRecords = lngRecords + 1

                ' Only rows whose Debit value is "Ä" are candidates for the grid. Rows with any
                ' other Debit value fall straight through to the record-advance code.
                If DataKonv.IkkeNull(rsCost.Fields("Debit").Value) = "Ä" Then
                    ' Reset for each record so that a True result from the previous record cannot
                    ' list this one.
                    bProtetik = False
                    ' A zero RateNo skips the check, so bProtetik stays False and the row is not
                    ' listed.
                    If DataKonv.IkkeNullTall(rsCost.Fields("RateNo").Value) <> 0 Then
                        'Kontrollera om det är en protetisk åtgärd
                        Svensk.TVRBasProtProt65(UpgradeSupport.objPasRS.PasFDato, 0, 0, 0, DataKonv.IkkeNullBool(rsCost.Fields("IncrComp").Value), rsCost.Fields("RateNo").Value, True, 0, 0, 0, rsCost.Fields("RegDate").Value, DataKonv.IkkeNull(rsCost.Fields("Debit").Value), DataKonv.IkkeNullTall(rsCost.Fields("RateNo").Value), DataKonv.IkkeNullTall(rsCost.Fields("NoOf").Value), DataKonv.IkkeNullTall(rsCost.Fields("RateNo").Value), bProtetik)
                    End If

                    If bProtetik Then
                        ' Reset for each listed candidate before the 681/682 checks and the row
                        ' search.
                        bFound = False
                        bProtetikExists = True

                        ' A null NoOf goes through DataKonv.IkkeNullTall before the zero check
                        ' below.
                        intNoOf = DataKonv.IkkeNullTall(rsCost.Fields("NoOf").Value)
                        ' A NoOf of 0 counts as 1 before scaling by the folded duplicates.
                        ' Example: NoOf 2 with SelectNoOf 3 gives 6.
                        If intNoOf = 0 Then
                            intNoOf = 1
                        End If
                        intNoOf = intNoOf * DataKonv.IkkeNullTall(rsCost.Fields("SelectNoOf").Value)

                        ' The RateNo value is converted implicitly to Long. The Select Case below
                        ' then compares it against the text "681" and "682".
                        lngRateNo = DataKonv.IkkeNull(rsCost.Fields("RateNo").Value)
                        dblAmount = DataKonv.IkkeNullTall(rsCost.Fields("Amount").Value)

                        ' A 681 or 682 record whose amount differs from the one already in row 10
                        ' or 11 gets its capped sum and continues to the row 1–9 search. Example:
                        ' row 10 holds 2900.00 and a 681 record at 2500 arrives; it goes to row
                        ' intPos with sum intNoOf x 2500.
                        Select Case lngRateNo
                            Case "681"
                                ' Priced at Amount, at most the 2 900 cap from footnote 1) per
                                ' component. Example: 2 x 2900 = 5800.
                                dblSum = intNoOf * Math.Min(dblAmount, 2900.0)
                                ' Row 10 is used only when empty or holding the same amount. A
                                ' different amount falls through to the search over rows 1–9.
                                If txtAmount10.Text = "" Then
                                    intRow = 10
                                    bFound = True
                                ElseIf CDbl(txtAmount10.Text) = dblAmount Then
                                    intRow = 10
                                    bFound = True
                                End If
                            Case "682"
                                ' Priced at Amount, at most the 3 200 cap from footnote 2).
                                ' Example: 3 x 3200 = 9600.
                                dblSum = intNoOf * Math.Min(dblAmount, 3200.0)
                                If txtAmount11.Text = "" Then
                                    intRow = 11
                                    bFound = True
                                ElseIf CDbl(txtAmount11.Text) = dblAmount Then
                                    intRow = 11
                                    bFound = True
                                End If
                            Case Else
                                ' Ordinary codes have no cap. Example: 3 x 1250 = 3750.
                                dblSum = intNoOf * dblAmount
                        End Select

                        If Not bFound Then
                            ' The search starts at intPos, so rows before it are not revisited on
                            ' this page. intPos also moves past the row chosen.
                            While intPos <= 9 And bFound = False
                                ' Rows are filled only at intPos before it advances, and they were
                                ' emptied at the start of the page. So the row at intPos is still
                                ' empty and is taken at once whenever intPos is at most 9.
                                If CType(Me.Detail.Controls("txtRateNo" & intPos), DataDynamics.ActiveReports.TextBox).Text = "" Then
                                    intRow = intPos
                                    bFound = True
                                ElseIf CDbl(CType(Me.Detail.Controls("txtRateNo" & intPos), DataDynamics.ActiveReports.TextBox).Text) = lngRateNo Then
                                    If CType(Me.Detail.Controls("txtAmount" & intPos), DataDynamics.ActiveReports.TextBox).Text = "" Then
                                        intRow = intPos
                                        bFound = True
                                    ElseIf CDbl(CType(Me.Detail.Controls("txtAmount" & intPos), DataDynamics.ActiveReports.TextBox).Text) = dblAmount Then
                                        intRow = intPos
                                        bFound = True
                                    End If
                                End If
                                ' Advances past the row just examined, whether or not that row was
                                ' chosen.
                                intPos = intPos + 1
                            End While
                        End If

                        If bFound = True Then
                            ' Only this record's sum is added here. It must come before dblSum is
                            ' merged with the cell total below, or earlier amounts would be
                            ' counted twice.
                            dblSumSum = dblSumSum + dblSum

                            ' Only rows 1–9 receive the record's code text.
                            Select Case intRow
                                ' Rows 10 and 11 keep their printed codes.
                                Case 10, 11
                                Case Else
                                    CType(Me.Detail.Controls("txtRateNo" & intRow), DataDynamics.ActiveReports.TextBox).Text = DataKonv.IkkeNull(rsCost.Fields("RateNo").Value)
                            End Select

                            ' A row reused for the same code and amount accumulates its count and
                            ' sum.
                            If CType(Me.Detail.Controls("txtNoOf" & intRow), DataDynamics.ActiveReports.TextBox).Text <> "" Then
                                ' Merges with the count already in the cell. Example: row 10 shows
                                ' 2 and a new 681 record brings 3, so 5 is written.
                                intNoOf = intNoOf + CInt(CType(Me.Detail.Controls("txtNoOf" & intRow), DataDynamics.ActiveReports.TextBox).Text)
                            End If

                            ' The Integer count is converted implicitly to text for the cell.
                            CType(Me.Detail.Controls("txtNoOf" & intRow), DataDynamics.ActiveReports.TextBox).Text = intNoOf
                            ' The Fixed format writes two decimals, so 2900 becomes 2900.00 with
                            ' the current culture's decimal separator.
                            CType(Me.Detail.Controls("txtAmount" & intRow), DataDynamics.ActiveReports.TextBox).Text = Format(dblAmount, "Fixed")

                            If CType(Me.Detail.Controls("txtSum" & intRow), DataDynamics.ActiveReports.TextBox).Text <> "" Then
                                ' The cell text is converted implicitly to a number in the
                                ' addition. Example: "5800.00" plus a new 2900 gives 8700.
                                dblSum = dblSum + CType(Me.Detail.Controls("txtSum" & intRow), DataDynamics.ActiveReports.TextBox).Text
                            End If
                            ' The cell shows the merged total, while dblSumSum received only this
                            ' record's share above.
                            CType(Me.Detail.Controls("txtSum" & intRow), DataDynamics.ActiveReports.TextBox).Text = Format(dblSum, "Fixed")

                            ' Row 9 was filled, so this page is full. bStop ends the pass with the
                            ' remaining records left for the next Format call. The intPages bump
                            ' makes that call clear the grid.
                            If intPos = 10 Then
                                If rsCost.EOF Then
                                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                                Else
                                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                                End If
                                intPages = intPages + 1
                                bStop = True

                                ' The deductible is printed only on the page that contains the
                                ' final record.
                                If lngRecords = rsCost.RecordCount Then
                                    ' The test matches only when the record that filled row 9 is
                                    ' also the final one. The totals block below then runs in the
                                    ' same iteration.
                                    Field4.Text = "7700"
                                Else
                                    ' Earlier full pages get an empty deductible cell, replacing
                                    ' the designer text.
                                    Field4.Text = ""
                                End If
                            End If
                        End If
                    End If

                End If

                ' Last record: MoveNext sets EOF, which ends the loop. Totals are written only
                ' here, on the final page.
                If lngRecords = rsCost.RecordCount Then
                    ' Moving past the last record sets EOF, which the While condition and the next
                    ' Format call both check.
                    rsCost.MoveNext()
                    ' When row 9 was just filled, the LayoutAction chosen in the page-full branch
                    ' is kept.
                    If intPos <> 10 Then
                        If rsCost.EOF Then
                            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                        Else
                            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                        End If
                    End If
                    ' Written again here so that a final page that did not fill row 9 also shows
                    ' the deductible.
                    Field4.Text = "7700"
                    ' dblSumSum covers every listed record from every page, not just the records
                    ' on this page.
                    txtSumSum.Text = Format(dblSumSum, "Fixed")
                    ' A sum below 7700 prints a total of 0. Example:
                    ' 5800 + 4500 = 10300 gives 2600.
                    txtTotal.Text = Format(Math.Max(dblSumSum - 7700, 0), "Fixed")
                Else
                    ' Moves to the next record for the next loop iteration, or for the next Format
                    ' call if bStop was set.
                    rsCost.MoveNext()
                End If
            End While
        End If
        ' Cleared so the next Format call can continue with the next page.
        bStop = False

    End Sub
End Class
