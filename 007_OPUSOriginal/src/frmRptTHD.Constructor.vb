Option Explicit On
Option Strict Off 
Imports ADODB
Imports ActiveReports
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms.DataVisualization.Charting
Imports Opus.Common.Direct
Imports Opus.Data.Dental.Admin
Imports Opus.Data.Dental.Child2011
Imports Opus.Data.Dental.Libretto
Imports OPUS.Data.Dental.Symfoni
Imports OPUS.Data.Dental.Helfo
Imports OPUS.Data.Dental

Partial Friend Class frmRptTHD

    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' This is read once, when the form instance is created and before InitializeComponent runs. A
    ''' later change to the setting is not seen by an open form.
    ''' </summary>
    Private _isNorwayPublicSector As Boolean = OPUS.Global.OpusGlobal.Instance().IsNorwayPublicSector()

    Dim _opusGlb As OPUS.Global.OpusGlobal = Global.OPUS.Global.OpusGlobal.Instance()
    ''' <summary>
    ''' The upper bound 4 gives five elements, indices 0 to 4.
    ''' </summary>
    Dim IndKull() As Short = New Short(4) {}
    'Brukes til å rekne ut målgrupper
	Dim arrGrid As New Opus.Rome.Service.OPUSXarrayDB
    Dim arrGrid1 As New Opus.Rome.Service.OPUSXarrayDB
    Private MINCOLWIDTH As Integer = 38
    ' Used only for BRO in 2002. Eventually we'll also want reports to determine whether to show BRO specific data, such as duration of appointments.
    Private UseBRO As Boolean = True
    Private showLibretto As Boolean = False
    Private showChild2011 As Boolean = False
    Private _showTabSymfoni As Boolean = False

    'Begin functions and variables that are specific to grid local for Fissure sealing (Helfo)
    Private _fissureSealingGrid As New OPUS.Rome.Service.OPUSXarrayDB
    ''' <summary>
    ''' This must stay declared above _fsData. Field initializers run in textual order, and moved
    ''' below it the value would still be 0 and _fsData would get a single element.
    ''' </summary>
    Private _fissureSealingAge As Integer = 14
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 15 entries, indices 0 to 14, one per age up to
    ''' _fissureSealingAge. The size is fixed from the value _fissureSealingAge has when this
    ''' initializer runs. Changing _fissureSealingAge later does not resize the array.
    ''' </summary>
    Private _fsData(_fissureSealingAge) As FissureSealingData
    'End functions

    ''' <summary>
    ''' Field initializers above have already run by this point. Controls exist only after
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
