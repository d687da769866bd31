Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Extensions
Imports OPUS.DataAccess.Extensions
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic
Imports OPUS.DataAccess.Main

Partial Public Class frmCfgAccLink
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents lblCompanyName As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_0 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _cboDato_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents _cboDato_0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtCompanyName As OPUS.UI.General.OpusTextBox
    Public WithEvents fraSIE As OPUS.UI.General.OpusGroupBox
    Public WithEvents fraExtendedSIE As OPUS.UI.General.OpusGroupBox
    Public WithEvents OpusLabel4 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel3 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel2 As OPUS.UI.General.OpusLabel
    Public WithEvents OpusLabel1 As OPUS.UI.General.OpusLabel
    Public WithEvents dtoSieXML2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents dtoSieXML1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtSieXMLCompanyName As OPUS.UI.General.OpusTextBox
    Public WithEvents chkSieXML As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkExtendedSie As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkCostCenter As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkEmployee As OPUS.UI.General.OpusCheckBox
    Public WithEvents fraSieXmlLANVIVIOInfo As OPUS.UI.General.OpusGroupBox
    Public WithEvents gbAgressoExport As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtAgressoExportFolder As OPUS.UI.General.OpusTextBox
    Public WithEvents lblAgressoExport As OPUS.UI.General.OpusLabel
#End Region 
    Public WithEvents chkUseDailyCashRecord As OPUS.UI.General.OpusCheckBox
    Public WithEvents grpDimension As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblDimensionProject As OPUS.UI.General.OpusLabel
    Public WithEvents lblDimensionAccount As OPUS.UI.General.OpusLabel
    Public WithEvents cboDimensionProject As OPUS.UI.General.OpusComboBox
    Public WithEvents cboDimensionAccount As OPUS.UI.General.OpusComboBox

	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		Me.Close()
	End Sub

    Private Sub FillCboDimension(ByVal cbo As Global.OPUS.UI.General.OpusComboBox, ByVal connectionType As DimensionConnectionType, ByVal dsDimensions As DataSet)
        cbo.Items.Clear()

        ' Only the first row of the requested connection type is added before returning, so the
        ' combo holds at most one item. With no match it stays empty and nothing is selected.
        For Each dr As DataRow In dsDimensions.Tables(0).Rows
            If CInt(dr.Item("ConnectionType").ToString) = connectionType Then
                cbo.Items.Add(New CboItemOpus(CInt(dr.Item("BusinessDimensionID").ToString), ProjectResources.ACCLINK_Dimension & " " & dr.Item("DimensionNo").ToString))
                cbo.SelectedIndex = 0
                Return
            End If
        Next
    End Sub

	Private Sub frmCfgAccLink_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		objAccounts = Nothing
	End Sub

End Class
