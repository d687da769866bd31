' Sets up a report by running the base ActiveReport constructor and then InitializeComponent, and
' hands disposal to the base report.
Imports OPUS.Original
Imports DataDynamics
Imports OPUS.UI.Main
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic
Imports OPUS.Rome.Service
Imports System
Imports OPUS.Helfo


Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon161
    Inherits DataDynamics.ActiveReports.ActiveReport


    Public Sub New()
        ' The base report must exist before InitializeComponent configures it.
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

    End Sub



#Region " ActiveReports Designer generated code"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' All disposal is done by the base ActiveReport; this override adds no cleanup of its own.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace
