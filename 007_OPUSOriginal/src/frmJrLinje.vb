Option Strict Off
Option Explicit On

Imports OPUS.Main
Imports OPUS.[Global]

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private _canChangePrice As Boolean
    Private _canChangeDiscount As Boolean
    Private _canChangePricelist As Boolean

    Private _dtTVR2008ToothPostition As DataTable

    Public GrpCode As Short
    Private bLoaded As Boolean

    Private IsLoadingNewTexts As Boolean

    Public WithEvents cboTn As OPUS.UI.General.OpusComboBox
    Public WithEvents tBel As System.Windows.Forms.TextBox
    Public WithEvents txtDiscount As System.Windows.Forms.TextBox
    Public WithEvents tReamer0 As System.Windows.Forms.TextBox
    Friend WithEvents dgvTreatments As System.Windows.Forms.DataGridView

    Public Sub LoadTVR2008ToothPostition()
        _dtTVR2008ToothPostition = New DataTable("Teeth")
        _dtTVR2008ToothPostition.Columns.Add("Tooth")
        _dtTVR2008ToothPostition.Columns.Add("Position")


        ' The table is left empty, with only its two columns, when the list is empty or the
        ' selected item shows resource string 322.
        If cboTn.Items.Count > 0 AndAlso DirectCast(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).DisplayedName <> LoadResString(322) Then
            'Fyll opp tennene på vanlig måte
            Dim Ln, Pos As Integer
            Dim s As String
            Dim dr As DataRow
            For Ln = 0 To cboTn.Items.Count - 1
                ' Each item name must contain a space; the tooth is the text before the first one.
                ' For "12 abc", Pos is 3 and s is "12".
                Pos = InStr(1, DirectCast(cboTn.Items(Ln), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                s = Mid(DirectCast(cboTn.Items(Ln), comboItemMarkedTeeth).Displayedname, 1, Pos - 1)

                dr = _dtTVR2008ToothPostition.NewRow()

                dr("Tooth") = s
                ' Position gets the same value as Tooth.
                dr("Position") = s

                _dtTVR2008ToothPostition.Rows.Add(dr)
            Next
        End If

    End Sub

    Public Sub ActivateForm()

        ' Drawing the jaw, clearing the grid selection and VisRegBehTid run only on the first
        ' activation. The focus step below runs on every activation.
        If bLoaded = False Then
            bLoaded = True
            'Denne funksjonen viser tannbildet
            Call ShowJaw()

            ' The flag is True only while the grid selection is being cleared.
            IsLoadingNewTexts = True
            dgvTreatments.ClearSelection()
            IsLoadingNewTexts = False

            Call VisRegBehTid()
        End If

        If (GrpCode = 29400 Or GrpCode = 28300 Or GrpCode = 20450) Then
            Call tReamer0.Focus()
        End If

    End Sub

    Private Sub PrepareForPermissions()
        _canChangePrice = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Take_Write_Price, Permission.Create)
        _canChangePricelist = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Take_Assign_PriceList, Permission.Create)
        ' Turning off shortcuts also turns off paste and the context menu in the price box.
        If (_canChangePrice = False) _
            Then tBel.ShortcutsEnabled = False

        ' The discount permission is read only in Norway. Elsewhere _canChangeDiscount stays False
        ' and txtDiscount is left as it is.
        If OpusGlobal.Instance.App.Country = OpusCountry.NO Then
            _canChangeDiscount = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Global.OPUS.Main.Entity.Take_Write_Discount, Global.OPUS.Main.Permission.Create)
            If (_canChangeDiscount = False) Then txtDiscount.ShortcutsEnabled = False
        End If
    End Sub
End Class
