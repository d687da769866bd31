Imports OPUS.Original
Imports DataDynamics
Imports RALLAVIK.UI.Main
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic
Imports RALLAVIK.Rome.Service
Imports System
Imports RALLAVIK.Helfo


Namespace Global.RALLAVIK.Original
Partial Public Class rptNoTRefusjon161
    Inherits DataDynamics.ActiveReports.ActiveReport


    ''' <summary>
    ''' Builds the report layout when the report is created.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

    End Sub



#Region " ActiveReports Designer generated code"
    ''' <summary>
    ''' Only forwards to the base report; added cleanup must still call MyBase.Dispose.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace
