' Declares, as public WithEvents fields of the frm_TraumeU form, the text boxes, date pickers,
' group boxes, check box and labels that this part of the form uses. Because each field is
' WithEvents, any handler that names a field in a Handles clause is attached when an instance is
' assigned to that field and detached when the field is reassigned or set to Nothing. Most text
' boxes come in series with suffixes _0 to _5, and labels come in pairs ending in _0 and _1. The
' VB6 compatibility array fields at the end can hold such a series so that code reaches its
' members by index rather than through separate fields.
Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Because these fields are Public as well as WithEvents, other code can replace a control.
    ''' Doing so moves every Handles-clause handler for the field over to the new instance.
    ''' </summary>
    Public WithEvents _Tann_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_5 As OPUS.UI.General.OpusTextBox
    ''' <summary>
    ''' Lukasjon, Sublukasjon, Perkusjon, Farge and Sensibilitet each have six text boxes here,
    ''' suffixed _0 through _5. Code that loops over a series by index should therefore expect
    ''' indexes 0 to 5.
    ''' </summary>
    Public WithEvents _Lukasjon_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_5 As OPUS.UI.General.OpusTextBox
    ''' <summary>
    ''' These date pickers are separate fields, not an indexed series. Each one is handled by its
    ''' own name.
    ''' </summary>
    Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents _Frame_0 As OPUS.UI.General.OpusGroupBox
    Public WithEvents chkYrkesSkade As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtFSelskap As OPUS.UI.General.OpusTextBox
    Public WithEvents cboDato8 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDato9 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblSideNr As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' The labels come in _0 and _1 pairs, one pair per name, so each matching label array has two
    ''' entries per series.
    ''' </summary>
    Public WithEvents _lblRontgen_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblUndersok_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblFarge_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPerkusjon_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSublukasjon_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblLukasjon_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTann_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSensibilitet_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblRontgen_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblUndersok_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblFarge_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPerkusjon_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSublukasjon_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblLukasjon_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTann_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSensibilitet_0 As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' A VB6 compatibility control array raises a single event for all of its members. One handler
    ''' can then serve a whole series and find out which box fired by passing the sender to the
    ''' array's GetIndex method.
    ''' </summary>
    Public WithEvents Farge As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Frame As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Lukasjon As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Perkusjon As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Sensibilitet As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Sublukasjon As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Tann As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    ''' <summary>
    ''' The label arrays work the same way as the text box arrays, letting labels be found by the
    ''' same suffix index as their paired controls.
    ''' </summary>
    Public WithEvents lblFarge As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblLukasjon As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPerkusjon As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblRontgen As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
