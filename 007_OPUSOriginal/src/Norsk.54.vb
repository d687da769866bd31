Option Strict Off
Option Explicit On

Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf

Partial Public Module Norsk


End Module
