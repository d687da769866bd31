Option Strict Off
Option Explicit On

Imports OPUS.Main
Imports OPUS.[Global]

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Booleans start as False, so price, discount and pricelist changes count as not allowed until
    ''' assigned.
    ''' </summary>
    Private _canChangePrice As Boolean
    Private _canChangeDiscount As Boolean
    Private _canChangePricelist As Boolean

    ''' <summary>
    ''' Stays Nothing until a table is assigned.
    ''' </summary>
    Private _dtTVR2008ToothPostition As DataTable

    ''' <summary>
    ''' Public, so other code can set it.
    ''' </summary>
    Public GrpCode As Short
    Private bLoaded As Boolean

    Private IsLoadingNewTexts As Boolean

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these controls.
    ''' </summary>
    Public WithEvents cboTn As OPUS.UI.General.OpusComboBox
    Public WithEvents tBel As System.Windows.Forms.TextBox
    Public WithEvents txtDiscount As System.Windows.Forms.TextBox
    Public WithEvents tReamer0 As System.Windows.Forms.TextBox
    Friend WithEvents dgvTreatments As System.Windows.Forms.DataGridView



End Class
