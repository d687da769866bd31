' Defines an ActiveReports report class that hooks the report's start event without adding any
' behavior.
Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic

Partial Public Class rptNoTSoknad
  Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Private Methods"

  ''' <summary>
  ''' The empty body leaves the report's default start-up unchanged.
  ''' </summary>
  Private Sub rptNoTSoknad_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
  End Sub

#End Region

End Class
