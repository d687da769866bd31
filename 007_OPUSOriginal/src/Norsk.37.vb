Imports Opus.DataAccess
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.IO
Imports OPUS.UI.General
Imports System.ComponentModel.TypeConverter
Imports System.Math
Imports System.Reflection
Imports ADODB
Imports OPUS.Rome.Service.EncounterAgent
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk


End Module
