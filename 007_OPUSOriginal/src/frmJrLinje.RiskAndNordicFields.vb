Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' The chosen treatment row; ShowSpecialist reads its InsuranceCode and HygRefund, and
	''' DKIsFreeRateNo its RateDK columns, only while _rowSelected is true.
	''' </summary>
	Private _selectedRow As DataRow
	Private iRisiko As Short
	Private kptaRisk As Short
	Private subscriptionRisk As Short
    Private jrHandleInsurance As modFinsk.HandleMeasure
    Private jrDentistFee As modFinsk.DentistFeeType
    Public WithEvents cboPrescrDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtDKdanmark As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A combo box holding minutes; price type 0 sets its text to "30", and LagreNorsk stores it as
    ''' TidsDebTid through CShort.
    ''' </summary>
    Public WithEvents txtMin As System.Windows.Forms.ComboBox
    Public WithEvents chkFiSpecDisease As System.Windows.Forms.CheckBox
    Public WithEvents cboOpeningHours As System.Windows.Forms.ComboBox
    Public WithEvents fraOpeningHours As System.Windows.Forms.GroupBox
    Public WithEvents optDKdanmark As VB6.RadioButtonArray
    ''' <summary>
    ''' LagreFinsk takes the lowest checked index from 0 to 3 as the Kela type.
    ''' </summary>
    Public WithEvents optFiKela As VB6.RadioButtonArray
    Public WithEvents txtIncuranceCode As System.Windows.Forms.TextBox
#Region "Private"


#End Region

End Class
