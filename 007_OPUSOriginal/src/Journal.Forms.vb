Option Strict Off
Option Explicit On
' Left out: Journal members moved unchanged out of their pieces; they wait for what each comment names (re-swept s8: the
' received referral and epicrisis windows through MotEpikrise_Click/OpenReceivedReferal, which call InitNyJrLn).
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

    ' From Journal.18.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Asks for the orthodontic contract, adds a child journal line with code 29371, and stores the
    ''' new child's ID in the parent row's SubID.
    ''' </summary>
    Private Function InsertRecOrthoTreatContInRet()


        Dim idJournadIND As Integer

        Dim mfrm = New frmMottKjeveorto
        Dim res As System.Windows.Forms.DialogResult = mfrm.ShowDialog()
        ' The flag is copied from the dialog even when it is cancelled.
        addFilesToKjeveortopediskAvtale = mfrm.addFilesToKjeveortopediskAvtale
        Me.Refresh()
        If res = System.Windows.Forms.DialogResult.OK Then

            ' The parent ID has to be read now. The link step reads objJr.rs.Fields("ID") as the
            ' child ID, so it relies on InitNyJrLn leaving the recordset on the new row.
            idJournadIND = CType(objJr.rs.Fields("ID").Value, Integer) ' Remember the parent

            InitNyJrLn(29371, 0, False, 0, Nothing, _
                       0, 1, Nothing) ' Status 1 ble SKAL VÆRE!


            ' Then link the child to it's parent ID, The idJournadIND
            DatabaseFactory.ExecuteDataSet("UPDATE Journal SET SubID = @SubID WHERE ID = @ID", Nothing, _
                                           New List(Of SqlParameter) From { _
                                               New SqlParameter("@SubID", objJr.rs.Fields("ID").Value), _
                                               New SqlParameter("@ID", idJournadIND)}, _
                                           Nothing, 30, CommandType.Text)  ' Link the child to it's parent

        End If

        ' What did we want again? - Just to refresh the Bridge-screen (based on Txtkode1) here..
        GlobalOpus.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
    End Function

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Registers a received referral. Users without Add permission on ReceivedReferral get an
    ''' information message, and GLBLong is reset without opening the dialog.
    ''' </summary>
    Public Sub OpenReceivedReferal()
        Dim f As frmMottaHenvisning
        Dim Res As System.Windows.Forms.DialogResult
        Dim d As Date?
        If Not PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, Main.Entity.ReceivedReferral, Main.Permission.Add) Then
            UI.General.UserMessage.ShowInformation(Me, LoadResString("NoPermissionReferenceRegistration"))
            GLBLong = 0
            Exit Sub
        End If

        GLBString = ""
        f = New frmMottaHenvisning()
        f.FrmType = frmMottaHenvisning.FormType.Referall
        If (objWkr.KjOrt AndAlso objPas.KjOrt) Then
            'Set referal date to today
            f.dtpHenvisningsDato.Value = Today
            f.dtpHenvisningsDato.Value = Nothing
        End If
        Res = f.ShowDialog()
        ' Taken before the OK check, so a cancelled dialog also overwrites the previous value.
        Me.addFilesToRemittance = f.addFilesToRemittance
        Refresh()
        If Res = System.Windows.Forms.DialogResult.OK And GLBString <> "" Then
            ' The referral date is optional. When the picker is empty, d stays Nothing and is
            ' passed on as such.
            If (f.dtpHenvisningsDato.Value Is Nothing) = False Then
                d = CType(f.dtpHenvisningsDato.Value, Date)
            End If
            ' The new line is created only on OK with a non-empty GLBString.
            Call InitNyJrLn(22150, 0, True, Nothing, System.Guid.Empty, Nothing, 1, d)
        End If
        ' Reset after the dialog, whether or not a line was added.
        GLBLong = 0
    End Sub

    ' From Journal.frm.3.vb; waits for: 'InitNyJrLn' is not declared. It may be inaccessible due to its protection level.
	''' <summary>
	''' Registers a received epicrisis. A new journal line is added only when the dialog returns OK
	''' and has left a non-empty GLBString.
	''' </summary>
	Friend Sub MotEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotEpikrise.Click
        Try
            Dim Res As System.Windows.Forms.DialogResult
            ' Cleared first, so a value left behind by an earlier dialog cannot trigger a new
            ' line.
            GLBString = ""
            Dim f As New frmMottaHenvisning()
            f.FrmType = frmMottaHenvisning.FormType.Epicrise
            Res = f.ShowDialog()
            ' Repaints the journal after the modal dialog closes and before the new line is added.
            Refresh()
            If Res = System.Windows.Forms.DialogResult.OK And GLBString <> "" Then
                Call InitNyJrLn(22850, 0, False, 0, Nothing, 0, 1, Nothing)
            End If
            ' Reset on every path that does not throw, whether or not a line was added.
            GLBLong = 0

        Catch ex As Exception
            HandleError(ex)
        End Try
	End Sub
End Class
