' Competing copy (left out): these field declarations repeat the fields of frmRptTHD.Constructor.vb,
' which builds (its copies give the values the form's code reads: the grids, IndKull, MINCOLWIDTH, _fsData ...; these leave them Nothing).
Partial Friend Class frmRptTHD
    ''' <summary>
    ''' Nothing until assigned. Any use before then throws.
    ''' </summary>
    Private _opusGlb As OPUS.[Global].OpusGlobal
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or ReDim'd. Indexing
    ''' it before then throws.
    ''' </summary>
    Dim IndKull() As Short
    ''' <summary>
    ''' Both grid arrays are Nothing until assigned, and they can be set independently of each
    ''' other.
    ''' </summary>
    Dim arrGrid As OPUS.Rome.Service.OPUSXarrayDB
    Dim arrGrid1 As OPUS.Rome.Service.OPUSXarrayDB
    Dim MINCOLWIDTH As Integer
    Dim UseBRO As Boolean
    Private _fissureSealingGrid As OPUS.Rome.Service.OPUSXarrayDB
    Private _fissureSealingAge As Integer
    ''' <summary>
    ''' Nothing until assigned, like IndKull. Check it before indexing.
    ''' </summary>
    Private _fsData() As FissureSealingData
    Private _isNorwayPublicSector As Boolean
    Private showLibretto As Boolean
    Private showChild2011 As Boolean
    Private _showTabSymfoni As Boolean
    ' Repeats frmRptTHD.vb's maxCol (43), which builds
    ''' <summary>
    ''' This is also the column index that SetupLibrettoDataTable renames to NationalRegistryId.
    ''' </summary>
    Const maxCol As Integer = 43

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
    ''' <summary>
    ''' Index of the national registry id column in both grids. The second grid's columns are placed
    ''' at offsets from it (47 to 61), so changing this value moves all of them.
    ''' </summary>
    Const maxCol As Integer = 43

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
	''' <summary>
	''' The grid must have at least maxCol + 1 columns, because column 43 is addressed directly.
	''' </summary>
	Private Const maxCol As Integer = 43

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
    Private Const maxCol As Int32 = 43

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
    Const maxCol As Integer = 43 'Number of columns ini C1TDBGrid

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
	''' <summary>
	''' Last column index the per-column resize walks through.
	''' </summary>
	Const maxCol As Integer = 43

    ' Repeats frmRptTHD.vb's maxCol (43), which builds
    Const maxCol As Integer = 43

End Class
