Option Strict Off
Option Explicit On
Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Printing

Imports OPUS.UI.General.PrintUI
Imports RALLAVIK.ERecept
Imports RALLAVIK.BusinessLogic
Imports System.Web
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports

Namespace Global.OPUS.Original
Partial Public Module Norsk

	
 
End Module
End Namespace
