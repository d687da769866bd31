Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports ADODB
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility


Partial Public Module Norsk


End Module
