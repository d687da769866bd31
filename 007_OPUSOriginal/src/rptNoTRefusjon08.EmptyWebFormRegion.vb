Imports System.Data.OleDb
Imports OPUS.Original.BLLBusinessHandler
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.Helfo
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Windows.Forms

Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Web Form Designer Generated Code "

#End Region

End Class
