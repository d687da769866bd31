Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Drawing.Printing
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General
Imports System.Windows.Forms
Imports vb = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Norsk


End Module
