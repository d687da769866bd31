Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports Opus.DataAccess

Imports DataDynamics.ActiveReports.Document.Drawing
Imports Opus.Helfo
Imports Opus.Helfo.Data

Imports OPUS.Original.ExtensionMethods
Imports Opus.Common.Data
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc


Imports Opus.DomainObjects.Setting

Partial Public Module Norsk


End Module
