Imports Opus.Helfo
Imports OPUS.Rome.Service
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Kassa

Partial Friend Class frmSERequest
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Called with Disposing True from an explicit Dispose, and with False from finalization,
	''' when managed objects may already be collected, so the container is released only in the
	''' first case.
	''' </summary>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			' components stays Nothing when the form has no non-visual components, so it is
			' checked before use.
			If Not components Is Nothing Then
				' Disposing the container also disposes each component that was added to it, so
				' those components need no separate Dispose calls here.
				components.Dispose()
			End If
		End If
		' Base cleanup runs last and on both paths, so the form's own resources are released
		' even when Disposing is False.
		MyBase.Dispose(Disposing)
	End Sub
	''' <summary>
	''' Controls are declared WithEvents so Handles clauses in the partial class can bind to
	''' their events; renaming or removing a field breaks those bindings at compile time.
	''' </summary>
	Public WithEvents cmdCopy As OPUS.UI.General.OpusButton
	''' <summary>
	''' The save buttons share one name with numeric suffixes 0, 1, 2, 3 and 5. They are separate
	''' fields rather than an array, so code that picks a button by its number has to map that
	''' number to the field itself.
	''' </summary>
	Public WithEvents _cmdSave_2 As OPUS.UI.General.OpusButton
	Public WithEvents _cmdSave_5 As OPUS.UI.General.OpusButton
	Public WithEvents _cmdSave_3 As OPUS.UI.General.OpusButton
	Public WithEvents _cmdSave_1 As OPUS.UI.General.OpusButton
	Public WithEvents chkPrint As OPUS.UI.General.OpusCheckBox
	Public WithEvents cmdAvbryt As OPUS.UI.General.OpusButton
	Public WithEvents _cmdSave_0 As OPUS.UI.General.OpusButton
	''' <summary>
	''' Ten intention check boxes carry suffixes 9 down to 0, and the group box fraIntention is
	''' declared right after them.
	''' </summary>
	Public WithEvents _chkIntention_9 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_8 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_7 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_6 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_5 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_4 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_3 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkIntention_0 As OPUS.UI.General.OpusCheckBox
	Public WithEvents fraIntention As OPUS.UI.General.OpusGroupBox
	Public WithEvents chkCost As OPUS.UI.General.OpusCheckBox
	Public WithEvents txtSent As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' _txtNo_0 to _txtNo_4 each share a suffix with a label, _lblNo_0 to _lblNo_4, declared
	''' further down. Keep both families in step when one is added, removed or renamed.
	''' </summary>
	Public WithEvents _txtNo_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtNo_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtNo_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtNo_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtNo_0 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' The three info check boxes use suffixes 0 to 2, and the group box fraInfo follows the labels
	''' below them.
	''' </summary>
	Public WithEvents _chkInfo_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkInfo_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents _chkInfo_0 As OPUS.UI.General.OpusCheckBox
	''' <summary>
	''' Line1 and Line2 are typed as OpusLabel, so despite their names they take the same members as
	''' the other labels here.
	''' </summary>
	Public WithEvents Line2 As OPUS.UI.General.OpusLabel
	Public WithEvents Line1 As OPUS.UI.General.OpusLabel
	Public WithEvents lblSent As OPUS.UI.General.OpusLabel
	Public WithEvents _lblNo_4 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblNo_3 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblNo_2 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblNo_1 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblNo_0 As OPUS.UI.General.OpusLabel
	Public WithEvents fraInfo As OPUS.UI.General.OpusGroupBox
	''' <summary>
	''' lblBusinessNo, lblLevNo and lblProvOrg each have a partner field ending in Data. The
	''' provider name, address, zip code and city labels have no such partner.
	''' </summary>
	Public WithEvents lblBusinessNoData As OPUS.UI.General.OpusLabel
	Public WithEvents lblBusinessNo As OPUS.UI.General.OpusLabel
	Public WithEvents lblLevNoData As OPUS.UI.General.OpusLabel
	Public WithEvents lblLevNo As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvOrg As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvOrgData As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvCity As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvZipCode As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvAddress As OPUS.UI.General.OpusLabel
	Public WithEvents lblProvName As OPUS.UI.General.OpusLabel
	Public WithEvents fraProvider As OPUS.UI.General.OpusGroupBox
	Public WithEvents lblPatName As OPUS.UI.General.OpusLabel
	Public WithEvents lblPatSSN As OPUS.UI.General.OpusLabel
	Public WithEvents fraPatient As OPUS.UI.General.OpusGroupBox
	''' <summary>
	''' Sixteen _txtApikal boxes use suffixes 16 through 31 in ascending order, while the _txtPerio
	''' boxes after them run downward from 31.
	''' </summary>
	Public WithEvents _txtApikal_16 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_17 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_18 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_19 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_20 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_21 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_22 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_23 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_24 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_25 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_26 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_27 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_28 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_29 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_30 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_31 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Suffixes 31, 30 and 29 occur in both the _txtPerio and _txtApikal families, so code pairing
	''' the two by number finds a partner for each of these three.
	''' </summary>
	Public WithEvents _txtPerio_31 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_30 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Every field here is Public, so other code can assign a new control to it. Because the fields
	''' are WithEvents, that assignment moves the Handles bindings from the old control to the new
	''' one, and assigning Nothing removes them.
	''' </summary>
	Public WithEvents _txtPerio_29 As OPUS.UI.General.OpusTextBox
#End Region 
End Class
