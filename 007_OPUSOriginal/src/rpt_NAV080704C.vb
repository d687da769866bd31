' Declares an ActiveReports report that runs InitializeComponent after base construction and
' leaves all disposal work to the base report.
Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports OPUS.Resources.Language
Imports OPUS.UI

Partial Public Class rpt_NAV080704C
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
