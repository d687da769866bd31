Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Original.mod_Tekniker
Imports OPUS.Original.DataKonv
Imports OPUS.Original.ErrMod
Imports OPUS.Original.FeilMld
Imports System.Data.Odbc
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General
Imports OPUS.UI.General.PrintUI
Imports OPUS.Original.KONTAKT
Imports OPUS.Original.modODBC
Imports OPUS.Original.Norsk.GlobVar
Imports ADODB

Partial Public Module Norsk


End Module
