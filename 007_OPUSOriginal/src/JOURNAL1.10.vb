Imports System.Data.SqlClient
Imports OPUS.Main
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports BL = OPUS.BusinessLogic
Imports GalbemexLink = OPUS.GalbemexLink

Partial Public Module JOURNAL1


End Module
