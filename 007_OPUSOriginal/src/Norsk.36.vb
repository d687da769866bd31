Option Strict Off
Option Explicit On

Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.BoldUI
Imports Opus.Common
Imports OPUS
Imports OPUS.Common.Journal
Imports system.collections.generic
Imports OPUS.Common.Patient
Imports System.data
Imports System.collections
Imports opus.classes.ctrl
Imports System.Linq
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Module Norsk



End Module
