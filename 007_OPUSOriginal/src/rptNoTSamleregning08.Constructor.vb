Option Strict Off
Option Explicit On
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

Partial Public Class rptNoTSamleregning08
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        '   This call is required by the Active Report designer.
        InitializeComponent()
        '   Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Forwards the disposing flag unchanged to the base report, which releases the report's
    ''' resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
End Class
