<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOmsetn
        Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    Friend WithEvents SS As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents menuPrintType As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuLandscape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuHorizontal As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
#End Region

    Private Const FloatingPointZeroTolerance As Double = 0.005
    Private Micro80 As Boolean
    Private President As Boolean
    Private StorsteDato As Date
    Private MinsteDato As Date
    Private AdoConExp As ADODB.Connection
    Public msOverforingsId As String
    Private bUsePostCol As Boolean
    Private bTransactionStarted As Boolean
    Private lngEcoExportID As Integer
    Private sql_Klinikk As Object
    Private _opusSetting As OPUS.[Global].OpusSetting
    Private tempDateSIEFrom As Date
    Private tempDateSIETo As Date
    Private economyController As OPUS.BusinessLogic.Controllers.EconomyController
    Private performingAgressoExport As Boolean
    Private showingResultOfAgressoExport As Boolean
    Private specialCounty As Integer
    Private hasPermissionToExport As Boolean
    Private lastExportID As Integer
    Private Shared _autoExportLogger As log4net.ILog
    Private _numberOfExportedAgressoFiles As Integer
    Private _numberOfExportedSieFiles As Integer
    Private SisteID As Integer
    Private _ecoExportLogFile As String
    Private _ecoExportSum As Double
    Public IsStartedFromElderix As Boolean

End Class
