' Constructs an ActiveReports report, building its layout through InitializeComponent, and hands
' disposal straight to the base report class.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTRefusjon141
    Inherits ActiveReport
    Public Sub New()
        MyBase.New()
        '
        ' Required by the Windows Form Designer
        '
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
