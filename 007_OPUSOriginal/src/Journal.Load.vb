Option Strict Off
Option Explicit On
' Journal's Load handler, which is not in the first commit (Journal.2's InitializeNoShow calls it): written from what
' the pieces leave undone at start. It numbers the grid columns (SetColNumber, called nowhere else) and hooks the
' OpusGlobal events whose handlers stand in the build; Dispose unhooks them (RemoveHandler of the same events).
Partial Public Class Journal

    Private Sub Journal_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetColNumber()
        With Global.OPUS.Global.OpusGlobal.Instance()
            RemoveHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
            AddHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
        End With
    End Sub

End Class
