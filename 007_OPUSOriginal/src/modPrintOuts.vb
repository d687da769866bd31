#Region "IMPORTS"
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
#End Region

Partial Public Module modPrintOuts







  Private Sub PrintAppointments()
    ' Appointments print nothing here. Only GLBLong is reset.
    GLBLong = 0
  End Sub


  Private Sub PrintHealth()

  End Sub









End Module
