Partial Class VisualTeeth
    Inherits System.Windows.Forms.UserControl

    Private constStrBleedingColorPrint As Color = Color.Black
    Private constStrTextColor As Color = Color.Black
    Private constStrAlternativeTextColor As Color = Color.White
    Private constStrImplantColorPrint As Color = Color.LightGray

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            UserControl_Terminate()
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents _tPLI_1 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_1 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_2 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_3 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_4 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_5 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_6 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_7 As System.Windows.Forms.TextBox
    Friend WithEvents _tPLI_8 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_2 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_3 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_4 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_5 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_6 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_7 As System.Windows.Forms.TextBox
    Friend WithEvents _tGI_8 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_18 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_26 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_26 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_27 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_27 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_28 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_28 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_48 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_48 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_47 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_47 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_46 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_46 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_36 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_36 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_37 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_37 As System.Windows.Forms.TextBox
    Friend WithEvents _tInv_38 As System.Windows.Forms.TextBox
    Friend WithEvents _tMob_38 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_17 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_16 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_15 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_15 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_15 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_15 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_14 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_14 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_14 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_14 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_13 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_13 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_13 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_13 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_12 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_12 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_12 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_12 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_11 As System.Windows.Forms.TextBox
    Friend WithEvents _tK2_11 As System.Windows.Forms.TextBox
    Friend WithEvents _tK4_11 As System.Windows.Forms.TextBox
    Friend WithEvents _tK3_11 As System.Windows.Forms.TextBox
    Friend WithEvents _tK1_21 As System.Windows.Forms.TextBox
End Class
