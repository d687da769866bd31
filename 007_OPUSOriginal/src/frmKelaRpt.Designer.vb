Partial Class frmKelaRpt
    Inherits OPUS.UI.General.frmBase

    Public WithEvents _txtPatName_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtOtherInformation As OPUS.UI.General.OpusTextBox
    Public WithEvents txtUSOtherPlace As OPUS.UI.General.OpusTextBox
    Public WithEvents txtVisitCost As OPUS.UI.General.OpusTextBox
    Private WithEvents labelItsAbout As OPUS.UI.General.OpusLabel
    Public WithEvents txtUSCost As OPUS.UI.General.OpusTextBox
    Public WithEvents _chkDivergent_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkDivergent_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkDivergent_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblProvider As OPUS.UI.General.OpusLabel
    Public WithEvents _Label2_0 As OPUS.UI.General.OpusLabel
    Public WithEvents lblCompensation As OPUS.UI.General.OpusLabel
    Public WithEvents _lblCost_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label1_7 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblExcess_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblInsurenceSum_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTotalCost_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPersNumber_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblName_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label1_5 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblUSOtherPlace_5 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label1_3 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label1_2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents chkDivergent As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkItsAbout2 As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkTreatment As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents lblCost As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblExcess As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblInsurenceSum As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPersNumber As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTotalCost As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblUSOtherPlace As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtExcess As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtInsurenceSum As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPatName As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPersNumber As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents OpusGroupBox1 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents KelaInvoicedRowRowCollectionBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents txtTotalCost As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
