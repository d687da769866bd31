' Declares the fields of an ActiveReports report class and builds its layout. The designer region
' holds three report sections (page header, detail and page footer) and the TextBox controls
' placed in them. Many of the controls come in indexed sets, so one row of output is spread across
' several parallel controls that share an index. Below that region are two ADODB recordsets, a
' Boolean flag, three public Long identifiers and two Integer counters, all left at their defaults
' here. The constructor calls the base constructor, then InitializeComponent to build the layout,
' and only then changes the left page margin, so that margin value is the one the report ends up
' with.
Imports ADODB

Partial Public Class rptTVR99
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' The three sections are declared WithEvents so that handlers using Handles clauses, in this
    ''' class or another part of it, can attach to section events. They start as Nothing, and any
    ''' handler or member that reads them before InitializeComponent has run in the constructor will
    ''' get Nothing.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    ''' <summary>
    ''' tNavn is the only control declared Public, so code holding a report instance can read or set
    ''' it directly. Every other control in this region is Private and can only be reached from
    ''' inside the class.
    ''' </summary>
    Public tNavn As DataDynamics.ActiveReports.TextBox = Nothing
    Private tAdr1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private tPost As DataDynamics.ActiveReports.TextBox = Nothing
    Private tSted As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' This name is kept exactly as the designer wrote it. Any rename must also change every place
    ''' in InitializeComponent and the handlers that refers to it, or the class will fail to
    ''' compile.
    ''' </summary>
    Private BehandlandeTL_HY As DataDynamics.ActiveReports.TextBox = Nothing
    Private pPersNr As DataDynamics.ActiveReports.TextBox = Nothing
    Private pFKLand As DataDynamics.ActiveReports.TextBox = Nothing
    Private pNavn As DataDynamics.ActiveReports.TextBox = Nothing
    Private FSkatt As DataDynamics.ActiveReports.TextBox = Nothing
    Private tFSkattText As DataDynamics.ActiveReports.TextBox = Nothing
    Private ForProv As DataDynamics.ActiveReports.TextBox = Nothing
    Private Par9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Konven As DataDynamics.ActiveReports.TextBox = Nothing
    Private EUESS As DataDynamics.ActiveReports.TextBox = Nothing
    Private Till As DataDynamics.ActiveReports.TextBox = Nothing
    Private Fran As DataDynamics.ActiveReports.TextBox = Nothing
    Private pRem_text As DataDynamics.ActiveReports.TextBox = Nothing
    Private Behl_Start As DataDynamics.ActiveReports.TextBox = Nothing
    Private Behl_Stopp As DataDynamics.ActiveReports.TextBox = Nothing
    Private ABStart As DataDynamics.ActiveReports.TextBox = Nothing
    Private SummaAvdrKarens As DataDynamics.ActiveReports.TextBox = Nothing
    Private SenasteReknDatum As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The controls from dDatum0 through dFK2_11 form nine parallel sets, each indexed 0 to 11:
    ''' dDatum, dKode, dBesk, dTann, dFylling, dMinutt, dBelop, dFK1_ and dFK2_. All controls with
    ''' the same index belong to one row. For example, index 3 links dDatum3, dKode3 and so on
    ''' through dFK2_3. Adding or removing a row means changing each of the nine sets together.
    ''' </summary>
    Private dDatum0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dDatum11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dKode11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBesk11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dTann11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFylling11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dMinutt11 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' dFK1_0 and dFK2_0 are declared here, in the middle of the dBelop set, rather than with the
    ''' rest of their own sets. The order of field declarations has no effect on layout or
    ''' behaviour, so only the index suffix links a control to its row.
    ''' </summary>
    Private dBelop0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dBelop11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK1_11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_7 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_8 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_10 As DataDynamics.ActiveReports.TextBox = Nothing
    Private dFK2_11 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' These controls are separate from the d-prefixed row sets. p_ runs from index 0 to 3, FK1_
    ''' has only index 0, and FK2_ runs from 0 to 4. Their indexes therefore do not line up with the
    ''' twelve detail rows.
    ''' </summary>
    Private p_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private p_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private p_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private p_3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK1_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK2_0 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK2_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK2_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK2_3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private FK2_4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' From here to the end of the region the controls are single fields with no index. Each stands
    ''' alone and is not part of any numbered set.
    ''' </summary>
    Private dMemo As DataDynamics.ActiveReports.TextBox = Nothing
    Private FNr As DataDynamics.ActiveReports.TextBox = Nothing
    Private AbEnd As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtLAF As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtLSP As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtHogKostnadsskydd As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtFHP As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtLevNo As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtClinicNo As DataDynamics.ActiveReports.TextBox = Nothing
#End Region

    ''' <summary>
    ''' Both recordsets start as Nothing, and the code shown never opens or assigns them. Any code
    ''' that reads from them needs an open Recordset assigned first, or it will fail with a null
    ''' reference.
    ''' </summary>
    Private rs As Recordset
    Private rsFakt As Recordset

    ''' <summary>
    ''' The flag starts as False, because the constructor does not set it.
    ''' </summary>
    Private bPrintAll As Boolean

    ''' <summary>
    ''' These three identifiers are Public fields, so a caller can set them on the instance after
    ''' New returns. VB Long is 64-bit, and each field starts at 0 because nothing here gives it a
    ''' value. Code that uses them cannot tell an unset field from an actual 0.
    ''' </summary>
    Public TVRID As Long
    Public FaktID As Long
    Public PID As Long

    ''' <summary>
    ''' Both counters are private and start at 0. Nothing in the constructor changes them.
    ''' </summary>
    Private int34 As Integer
    Private int35 As Integer

    ''' <summary>
    ''' The constructor order matters. MyBase.New sets up the ActiveReport base first, and then
    ''' InitializeComponent fills the designer fields above. Until that call returns, every control
    ''' and section field is still Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This runs after InitializeComponent, so it replaces any left margin the designer code
        ' sets. The F suffix makes the literal a Single, which matches the type of the margin
        ' property. Moving this line above InitializeComponent would let the designer value take
        ' effect instead.
        Me.PageSettings.Margins.Left = 0.7F
    End Sub

End Class
