' Declares the module-level state of a partial form class that inherits the shared base form: load
' and save flags, identifiers, a running total, a request type and drag-tracking values.
Imports OPUS.Rome.Service
Imports OPUS.Original.MainModule
Imports OPUS.BusinessLogic
Imports OPUS.UI.General

Partial Friend Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Local Variables"

    Dim CancelLoad As Boolean
    ''' <summary>
    ''' These three fields are Public, so code outside the form can read or set them directly.
    ''' </summary>
    Public lngID As Integer
    Public strID As String
    Public DontShowSave As Boolean
    Dim lngPid As Integer
    Dim dblTotal As Double
    Dim bEstimateCost As Boolean
    Dim ColType As SERequestType
    Dim bSaved As Boolean
    Dim _reselecting As Boolean
    Dim indexOfItemUnderMouseToDrag As Integer
    Private dragBoxFromMouseDown As Rectangle
    Private screenOffset As Point
#End Region

End Class
