' Declares, as part of the partial form frmSERequest (derived from OPUS.UI.General.frmBase), the
' text box and label fields for four numbered groups of OpusTextBox entries named Apikal, Perio,
' Caries and Prev, plus numbered OpusLabel fields. Each field is WithEvents, so any method of this
' class can handle its events with a Handles clause. Assigning a new control to such a field moves
' those handlers from the old instance to the new one. Until a field is assigned it holds Nothing
' and raises no events. Because the class is Friend, these Public fields are reachable only inside
' this assembly.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.UI.GENERAL
Imports C1.Win.C1TrueDBGrid
Imports Rallavik.BusinessLogic
Imports System.Data.SqlClient
Imports log4net
Imports INFRAGISTICS.Win.UltraWinGrid

Partial Friend Class frmSERequest
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Apikal text boxes for suffixes 4 through 15 in ascending order. The numeric suffix is the
	''' only thing that distinguishes fields of one group. Code that picks a field by number must
	''' map each number to its named field explicitly, because these are separate fields and not an
	''' array.
	''' </summary>
	Public WithEvents _txtApikal_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_5 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_6 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_7 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_8 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_9 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_10 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_11 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_12 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_13 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_14 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtApikal_15 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Perio text boxes are declared in two descending runs, 15 to 8 here and 7 to 0 further down.
	''' Together they cover suffixes 0 through 15. Declaration order has no effect on behaviour.
	''' </summary>
	Public WithEvents _txtPerio_15 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_14 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_13 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_12 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_11 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_10 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_9 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_8 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Caries text boxes follow the same split as Perio: 15 to 8 here and 7 to 0 below, for 16
	''' fields in all.
	''' </summary>
	Public WithEvents _txtCaries_15 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_14 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_13 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_12 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_11 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_10 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_9 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_8 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Prev text boxes cover 15 to 8 here and 7 to 0 below, so the Prev, Perio and Caries groups
	''' each span suffixes 0 through 15.
	''' </summary>
	Public WithEvents _txtPrev_15 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_14 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_13 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_12 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_11 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_10 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_9 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_8 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Second half of the Perio group, suffixes 7 down to 0.
	''' </summary>
	Public WithEvents _txtPerio_7 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_6 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_5 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPerio_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_7 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_6 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_5 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtCaries_0 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_7 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_6 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_5 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents _txtPrev_0 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' The only Apikal label field, with suffix 0, kept separate from the Apikal text boxes.
	''' </summary>
	Public WithEvents _lblApikal_0 As OPUS.UI.General.OpusLabel
	''' <summary>
	''' Tooth labels run from 15 down to 5 as individually named fields.
	''' </summary>
	Public WithEvents _lblTooth_15 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_14 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_13 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_12 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_11 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_10 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_9 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_8 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_7 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_6 As OPUS.UI.General.OpusLabel
	Public WithEvents _lblTooth_5 As OPUS.UI.General.OpusLabel
End Class
