Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports log4net.LogManager
Imports FHP_Rome_FhirMessages.Meta


Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	Private components As System.ComponentModel.IContainer
	Friend WithEvents colBUCDatum As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colAtgnr As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBeskrivning As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTand As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colTD As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colMinuter As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colArvode As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBas As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colProt As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colDatum2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colBeskrivning2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colArvode2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Fields declared with Dim at class level are Private to this form. CancelLoad, bLoading and
    ''' bUnload start as False until code sets them.
    ''' </summary>
    Dim CancelLoad As Boolean
    ''' <summary>
    ''' ID and RID are Public and so can be set from outside the form. Both are 0 until assigned.
    ''' </summary>
    Public ID As Integer
    Public RID As Integer
    ''' <summary>
    ''' bIkkeVisDialog is Public and stays False unless it is set from outside the form.
    ''' </summary>
    Public bIkkeVisDialog As Boolean
    Dim bLoading As Boolean


    ''' <summary>
    ''' bForhojdErsAb starts as False.
    ''' </summary>
    Dim bForhojdErsAb As Boolean
    ''' <summary>
    ''' dLinjer and gLinjer are Short, so they hold -32768 to 32767. VB integer arithmetic is
    ''' checked by default, so a count pushed past 32767 throws an OverflowException instead of
    ''' wrapping round.
    ''' </summary>
    Dim dLinjer As Short
    Dim gLinjer As Short
	''' <summary>
	''' bProtetik65 and bTimeDebit81 start as False.
	''' </summary>
	Dim bProtetik65 As Boolean
	Dim bTimeDebit81 As Boolean
    ''' <summary>
    ''' strCountry is Nothing until assigned.
    ''' </summary>
    Dim strCountry As String
    Dim bUnload As Boolean
    ''' <summary>
    ''' int34 and int35 are Short too and follow the same range and overflow rule as the line
    ''' counters above.
    ''' </summary>
    Dim int34 As Short
    Dim int35 As Short

    ''' <summary>
    ''' _opusSettings and _recordSettings are Nothing until assigned, so reads must come after they
    ''' are set.
    ''' </summary>
    Private _opusSettings As OPUS.Global.OpusSetting
    Private _recordSettings As OPUS.General.GroupSetting
End Class
