' Lets the user pick a treatment date and time and a tariff list for an entry. The find-time
' button opens a dialog with this form's insurance system, group and coverage type, then reads the
' chosen moment back through the shared global GLBDate. Changing the tariff combo resets the
' insurance system from the selected item's data and refreshes the display.
Imports Rallavik.BusinessLogic
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    Public WithEvents cboAntall As OPUS.UI.General.OpusComboBox
    Public WithEvents txtDKdanmark As OPUS.UI.General.OpusTextBox
    Public WithEvents txtDKSFU As OPUS.UI.General.OpusTextBox
    Public WithEvents txtTandTeknik As OPUS.UI.General.OpusTextBox
    Public WithEvents txtMin As OPUS.UI.General.OpusComboBox
    Public WithEvents chkFrikort As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboRef As OPUS.UI.General.OpusComboBox
    Public WithEvents chkDirekte As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkTilleggSpesialist As OPUS.UI.General.OpusCheckBox
    Public WithEvents cboTimeTillegg As OPUS.UI.General.OpusComboBox
    Public WithEvents cboRefOrto As OPUS.UI.General.OpusComboBox
    Public WithEvents cboDekning As OPUS.UI.General.OpusComboBox
    Public WithEvents lblRefTakstVerdi As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpBehDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboBehTime As System.Windows.Forms.ComboBox
    Public WithEvents cmdFinnBehTid As OPUS.UI.General.OpusButton
    Public WithEvents cboNoTrygdetakst As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTid As OPUS.UI.General.OpusComboBox
    Public WithEvents optPriceType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    ''' <summary>
    ''' Set from the tariff combo's item data and handed on to the time-picking dialog.
    ''' </summary>
    Public InsuranceSystem As Norsk.OpusNInsuranceSystem

    Private m_lNoRefType As Integer
    Private m_lNoOffTimeTakst As Double

    Private PasProsent As Integer

    Dim isDirtyDatoTid As Boolean

    Private Ref_, Hon_ As Double








    Private Sub cmdFinnBehTid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinnBehTid.Click
        Try
            ' GLBDate starts at Now, so the date fields are filled afterwards unless the dialog
            ' sets it back to zero.
            GLBDate = Now
            Dim frm As New frmJrBehTid()
            frm.InsuranceSystem = InsuranceSystem
            frm.GrpMain = GrpMain
            frm.Dekningstype = Dekningstype
            frm.ShowDialog()
            ' The zero OLE Automation date acts as the "no date" marker.
            If GLBDate > Date.FromOADate(0) Then
                ' Formatting to yyyy-mm-dd and back drops the time of day, so the picker holds
                ' only the date and the time goes into cboBehTime.
                CType(dtpBehDato, System.Windows.Forms.DateTimePicker).Value = CDate(VB6.Format(GLBDate, "yyyy-mm-dd"))
                Call FillcboTime(cboBehTime, 5, GLBDate)
            End If
            ' Resetting the global keeps a stale value from being read by the next caller.
            GLBDate = Date.FromOADate(0)
        Catch ex As Exception
            Call ErrMod.VisErr(Me, ex, "frmNoEndreRefusjon.cmdFinnBehTid_Click")

        End Try
    End Sub

    Private Sub cboNoTrygdetakst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNoTrygdetakst.SelectedIndexChanged
        Dim iListYear As Integer
        Dim iListNo As Long
        ' Skips the handler while the form is still filling its controls.
        If bStartup Then Exit Sub
        iListNo = VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)
        VisRegBehTid()
        iListYear = GetNOInsuranceListYear(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex))
        InsuranceSystem = VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)
        ' Only systems numbered 200701 or higher get the coverage combo refilled and the
        ' manual-linking message.
        If InsuranceSystem >= 200701 Then
            FillcboNODekning(cboDekning, InsuranceSystem)
            MsgBox("Du har nå valgt " & CStr(iListYear) & " Trygdetakster, og behandlingen må kobles manuelt mot takst og beh. tidspunkt.", MsgBoxStyle.Information)
        End If
        ' Called again so the display reflects the newly assigned insurance system.
        VisRegBehTid()
    End Sub
End Class
