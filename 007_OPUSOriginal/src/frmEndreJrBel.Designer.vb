Partial Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdInfo As System.Windows.Forms.Button
    Public WithEvents lblTreatment As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As GroupBox
#End Region
    Private bLoaded As Boolean = False
    Private _insuranceSystem As Integer = 0
    Private _seTvr2008ConditionsText As String = ""
    Private fordelingLoaded As String = ""
    Private _displayedWarningChangePricelist As Boolean
    Private _firstPriceControlFocus As Boolean = True
End Class
