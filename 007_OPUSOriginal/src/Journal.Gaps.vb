Option Strict Off
Option Explicit On
' Left out: Journal members moved unchanged out of their pieces; each waits for what its comment names.
' Re-swept s9 (issue 37; InitNyJrLn and the rest came back into their pieces): cmdSFM_Click waits for 032's
' PersonalServiceHelper (left out of 032: the population register's search, PersonService.SearchPersonInPRIVILIX).
Imports ADODB
Imports ActiveReports
Imports ActiveReports.Chart
Imports ActiveReports.Chart.Interfaces
Imports ActiveReports.Export.Pdf
Imports C1.Win.C1TrueDBGrid
Imports Ekstern_henvisning_tech
Imports GlobalOpus = OPUS.[Global]
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.ControlChars
Imports OPUS.AutoReader
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Converters
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Delegates
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Entities.Eprescription
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.ExceptionHandling
Imports OPUS.BusinessLogic.Facade
Imports OPUS.BusinessLogic.Orders.Implementations.ExternalReferralApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveExtensionApplication
Imports OPUS.BusinessLogic.Pasient
Imports OPUS.BusinessLogic.Patients
Imports OPUS.BusinessLogic.ServiceAlfaErecept
Imports OPUS.BusinessLogic.Structs
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.Data.Main.DocumentType
Imports OPUS.Data.Specialty
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation
Imports OPUS.GalbemexLink
Imports OPUS.General
Imports OPUS.General.Functions
Imports OPUS.Global
Imports OPUS.Helfo
Imports OPUS.Journal
Imports OPUS.Kassa
Imports OPUS.Language.Resources.Journal
Imports OPUS.Main
Imports OPUS.Main.Helper
Imports OPUS.Original
Imports OPUS.Rome.Service
Imports OPUS.UI
Imports OPUS.UI.Components
Imports OPUS.UI.General
Imports OPUS.UI.General.CboItemOpus
Imports OPUS.UI.General.DataPropertyExtensions
Imports OPUS.UI.General.UserMessage
Imports OPUS.UI.Main
Imports OPUS.UI.Main.Helper
Imports OPUS.UI.Main.Tanden
Imports OPUS.Util
Imports RALLAVIK.BusinessLogic
Imports RALLAVIK.BusinessLogic.Entities
Imports RALLAVIK.BusinessLogic.Structs
Imports RALLAVIK.Structs
Imports RALLAVIK.UI
Imports RALLAVIK.UI.Components
Imports RALLAVIK.UI.General
Imports Rallavik.AutoReader
Imports Rallavik.BusinessLogic.BLPatComm
Imports Rallavik.BusinessLogic.BRecall
Imports Rallavik.BusinessLogic.Enums
Imports Rallavik.ERecept
Imports Raporter_tech
Imports RecordGraphics
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading.Thread
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports log4net

Partial Public Class Journal

    ' From Journal.20.vb; waits for: 'PersonalServiceHelper' is not declared. It may be inaccessible due to its protection level.
    Private Sub cmdSFM_Click(sender As System.Object, e As System.EventArgs)
        ' When the personal service data needs updating, the patient is reopened instead, and SFM
        ' is neither opened nor registered on this click.
        If PersonalServiceHelper.NeedUpdateFromPersonalService Then
            _opusGlobal.OpenPatientByID(sender, New Opus.Data.Main.OpusActorEventArgs(_opusGlobal.ActiveCustomer.ActorID(), Opus.Data.Main.ActorType.Person, False, False, -1, -1))
            Return
        End If
        _opusGlobal.OpenSFM(sender, e)
        Call CObj(New SfmJournalHelper()).RegisterMedicationsChecked()
    End Sub

End Class
