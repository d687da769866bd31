' Hands disposal of this ActiveReports report to the base class, passing the disposing flag
' through unchanged.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning17 : Inherits Global.DataDynamics.ActiveReports.ActiveReport

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' This override releases nothing of its own before delegating.
		MyBase.Dispose(disposing)
	End Sub

End Class
