' Loads payment files into the system, either a file the user picks on disk or a file fetched by a
' per-service download controller, chosen by the numeric value in _autoReadType. On load,
' PrepareForm and then Translate shape the layout and captions from that value, so it must be set
' before the form is shown. Every path hands the file to ReadFile, which delegates to the
' AutoReader module and treats result 2 as full success and 1 as partial success; either result
' lets the file be renamed. The manual and SveaFinans paths also collect each info line into
' _clickLog and write it to the payment log in a Finally block. They restore the previous
' _clickLog afterwards.
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.DA.ADO
Imports System.Text


Public Class frmAutoRead
	Inherits OPUS.UI.General.frmBase
    ''May 11 2009 : Added three new if conditions for RIVR,Payex,Payzmart.
    Public _autoReadType As AutoReadEnum
    Private _opusGlobal As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance
    ''' <summary>
    ''' Collects the time-stamped info lines for the current click; AppendInfoLine writes to it only
    ''' while it is not Nothing.
    ''' </summary>
    Private _clickLog As StringBuilder

	Private Sub frmAutoRead_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' PrepareForm runs before Translate; both read _autoReadType, so changing it after load
		' leaves layout and captions stale.
		PrepareForm()
		Translate()
	End Sub

	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        
        ' Download types do their whole work here; only the manual type needs cmdOK afterwards to
        ' process the chosen path.
        If _autoReadType = 1 Then
            ReadCrediCare()
        ElseIf _autoReadType = 2 Then
            ReadSveaFinans()
        ElseIf _autoReadType = 3 Then
            ReadPayzmart()
        ElseIf _autoReadType = 4 Then
            ReadPayEx()
        ElseIf _autoReadType = 5 Then
            ReadRivr()
        Else
            ReadFromFile()
        End If
        
	End Sub

    Private Sub ReadFromFile()
        Try
            ' Holding Ctrl while browsing (as read from the async key state) creates a payment
            ' file instead of opening the file dialog.
            If WINApi.GetAsyncKeyState(Keys.ControlKey) = -32767 Then
                CreatePaymentFile()
            Else
                Dim strPath As String
                Dim strExt As String
                Dim oplst As New OPUS.Global.OpusSetting(False)
                ' Setting group 11000 remembers the last folder in item 6 and the last extension
                ' in item 7 between runs.
                Dim pls As OPUS.General.GroupSetting = oplst.GetSettingGroup(11000)
                With CommonDialog1Open
                    .ShowReadOnly = False
                    strPath = pls.Item(6).Value.ToString.Trim
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    If Len(strPath) > 0 Then
                        ' Listing the files probes that the saved folder still exists and is
                        ' readable; any failure keeps My Documents as the start folder.
                        Try
                            Dim diCheck As New System.IO.DirectoryInfo(strPath)
                            diCheck.GetFiles()
                            .InitialDirectory = strPath & "\"
                        Catch ex As Exception

                        End Try
                    End If
                    ' The extension is saved with its dot (".txt") but stored dot-free here, so
                    ' the filter becomes "*.txt|*.txt|All Files (*.*) | *.*".
                    strExt = pls.Item(7).Value.ToString.Trim.Replace(".", "")
                    If strExt <> "" Then
                        .Filter = "*." & strExt & "|*." & strExt & "|All Files (*.*) | *.*"
                    Else
                        .Filter = "All Files (*.*) | *.*"
                    End If
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        strPath = CommonDialog1Open.FileName
                        txtPath.Text = strPath
                        ' Strips the file name and then the trailing backslash: "C:\in\pay.txt"
                        ' becomes "C:\in\" and then "C:\in", which is saved as the next start
                        ' folder.
                        strPath = Replace(CommonDialog1Open.FileName, (New System.IO.DirectoryInfo(CommonDialog1Open.FileName)).Name, "")
                        strPath = Mid(strPath, 1, Len(strPath) - 1)
                        pls.Item(6).Value = strPath
                        pls.Item(7).Value = (New System.IO.DirectoryInfo(CommonDialog1Open.FileName)).Extension
                        oplst.SaveSettingGroup(pls)
                    End If
                End With
            End If
        Catch ex As System.Exception
            ' Dialog, settings and key-state errors end up here as a message box and never
            ' propagate out of the click.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        If txtPath.Text <> "" Then
            Dim logStatus As InvoicePaymentLogStatusType = InvoicePaymentLogStatusType.Failed
            Dim fileName As String = IO.Path.GetFileName(Me.txtPath.Text)
            Dim invoicePaymentFileID As Integer = 0
            ' The current log is parked and a fresh one started, so this click's lines are logged
            ' alone; the Finally block puts the old one back.
            Dim saveLog As StringBuilder = _clickLog
            _clickLog = New StringBuilder
            Try
                txtInfoMessages.Clear()
                AppendInfoLine(ProjectResources.frmAutoRead_ProcessingFile & " " & fileName & " " & ProjectResources.frmAutoRead_OnPC & " " & Environment.MachineName, txtInfoMessages.ForeColor)
                Dim messages As New List(Of String)
                ' invoicePaymentFileID is filled through ByRef by the reader, so the log written
                ' in Finally can reference the stored payment file.
                Dim result As Integer = ReadFile(txtPath.Text, Me, infoLog:=messages, invoicePaymentFileID:=invoicePaymentFileID)
                ' A renamed file is cleared from the box so the same file cannot be read twice by
                ' pressing OK again.
                If CanRenameFile(result) Then
                    RenameFile(txtPath.Text)
                    txtPath.Text = ""
                End If
                AppendControllerMessages(messages)
                ' Maps the reader's result to a log status: 1 is NotOK (red warning), 2 is OK with
                ' one file processed, anything else is Failed with zero.
                If result = 1 Then
                    logStatus = InvoicePaymentLogStatusType.NotOK
                    AppendInfoLine(LoadResString(10017), Color.Red)
                ElseIf result = 2 Then
                    logStatus = InvoicePaymentLogStatusType.OK
                    AppendInfoLine(ProjectResources.frmAutoRead_ProcessedFiles & "1", Color.Green)
                Else
                    logStatus = InvoicePaymentLogStatusType.Failed
                    AppendInfoLine(ProjectResources.frmAutoRead_ProcessedFiles & "0", Color.Red)
                End If
            Finally
                ' Runs even if ReadFile throws; with no Catch the exception still propagates after
                ' the log row is written with status Failed.
                WriteClickLog(AutoReadEnum.None, "ReadFile", _clickLog, logStatus, fileName, invoicePaymentFileID)
                _clickLog = saveLog
            End Try

        End If
    End Sub

    Private Sub Translate()
        'Fyller lokalisere strenger i klassefelt.
        On Error Resume Next
        If _autoReadType = 1 Then
            Me.Text = ProjectResources.frmAutoRead_Credicare_Text
            cmdBrowse.Text = ProjectResources.frmAutoRead_WebServiceGetFile
        ElseIf _autoReadType = 2 Then
            Me.Text = ProjectResources.frmAutoRead_SveaFinans_Text
            cmdBrowse.Text = ProjectResources.frmAutoRead_WebServiceGetFile
        ElseIf _autoReadType = 3 Then
            Me.Text = ProjectResources.frmAutoRead_Payzmart_Text
            cmdBrowse.Text = ProjectResources.frmAutoRead_WebServiceGetFile
        ElseIf _autoReadType = 4 Then
            Me.Text = ProjectResources.frmAutoRead_PayEx_Text
            cmdBrowse.Text = ProjectResources.frmAutoRead_WebServiceGetFile
        ElseIf _autoReadType = 5 Then
            Me.Text = ProjectResources.frmAutoRead_Rivr
            cmdBrowse.Text = ProjectResources.frmAutoRead_WebServiceGetFile
        Else
            Me.Text = LoadResString(10001)
            cmdBrowse.Text = LoadResString(10002)
        End If
        lblPath.Text = ProjectResources.frmAutoRead_FileName
        lblStatus.Text = ProjectResources.frmAutoRead_Status
        lblInfoMessages.Text = ProjectResources.frmAutoRead_InfoMessages
        cmdOK.Text = LoadResString(10003)
        cmdCancel.Text = LoadResString(10015)
        chkLoss.Text = LoadResString(10050)
        chkInterestInvoice.Text = LoadResString(10052)
    End Sub

    Private Sub PrepareForm()
        Dim boolReadOnly As Boolean = False
        ' Download types show a read-only path plus a status line, and hide OK because Browse
        ' already processes the file.
        If _autoReadType = 1 Or _autoReadType = 2 Or _autoReadType = 3 Or _autoReadType = 4 Or _autoReadType = 5 Then
            boolReadOnly = True
        End If
        If boolReadOnly Then
            txtPath.ReadOnly = True
        Else
            txtPath.Width = 305
        End If
        lblPath.Visible = boolReadOnly
        lblStatus.Visible = boolReadOnly
        txtStatus.Visible = boolReadOnly
        cmdOK.Visible = Not (boolReadOnly)
        ' Only the SveaFinans and manual paths write to the info box, so only they get the larger
        ' fixed-size layout showing it.
        If (_autoReadType = AutoReadEnum.SveaFinans) OrElse (_autoReadType = AutoReadEnum.None) Then
            lblInfoMessages.Visible = True
            txtInfoMessages.Visible = True
            Me.MinimumSize = New System.Drawing.Size(435, 247)
            Me.MaximumSize = New System.Drawing.Size(435, 247)
            Me.Frame1.Height = 200
            Me.ClientSize = New System.Drawing.Size(419, 208)
        End If
        ' Type 1 keeps the loss and interest-invoice check boxes; the other download types hide
        ' them.
        If _autoReadType = 2 Or _autoReadType = 3 Or _autoReadType = 4 Or _autoReadType = 5 Then
            chkInterestInvoice.Visible = False
            chkLoss.Visible = False
        End If
    End Sub

    Private Sub ReadCrediCare()
        'Get remitfiles
        'For each remitfile, download file and process it
        Dim filesProcessed As Integer = 0
        Dim ctr As New CredicareController

        txtStatus.Text = ProjectResources.frmAutoRead_DownloadingFromCredicare
        Dim information As String
        Dim remitFiles As List(Of String)
        ' remitFiles is filled by the controller; a True result means the download step worked,
        ' even if the list is empty.
        If ctr.DownloadRemitsFromCredicare(_opusGlobal.ActiveBusiness.ActorID, remitFiles) Then
            If remitFiles.Count > 0 Then
                For Each remit As String In remitFiles
                    txtPath.Text = IO.Path.GetFileName(remit)
                    txtStatus.Text = ProjectResources.frmAutoRead_ProcessingFile
                    ' Called without infoLog, so reader messages are not shown and this path
                    ' writes no click log.
                    Dim result As Integer = ReadFile(remit, Me)
                    If CanRenameFile(result) Then
                        RenameFile(remit)
                        ' Counts only files the reader accepted (result 1 or 2); rejected files
                        ' stay under their original name.
                        filesProcessed += 1
                    End If
                    txtStatus.Text = ""
                    txtPath.Text = ""
                Next
            End If
            information = ProjectResources.frmAutoRead_ProcessedFiles & filesProcessed.ToString
        Else
            information = ProjectResources.frmAutoRead_ProblemToDownload
        End If
        txtStatus.Text = information
        txtPath.Text = ""
    End Sub

    Private Sub ReadSveaFinans()
        Dim filesProcessed As Integer = 0
        Dim ctr As New SveaFinansController()
        Dim fullName As String
        Dim information As String
        ' Filled by the controller and shown in the info box whether or not the download
        ' succeeded.
        Dim messages As List(Of String) = Nothing
        Dim logStatus As InvoicePaymentLogStatusType = InvoicePaymentLogStatusType.Failed
        Dim fileName As String = ""
        Dim invoicePaymentFileID As Integer = 0
        Dim saveLog As StringBuilder = _clickLog
        _clickLog = New StringBuilder
        Try
            txtInfoMessages.Clear()
            txtStatus.Text = ProjectResources.frmAutoRead_DownloadingFromSveaFinans
            AppendInfoLine(ProjectResources.frmAutoRead_DownloadingFromSveaFinans & " " & ProjectResources.frmAutoRead_OnPC & " " & Environment.MachineName, txtInfoMessages.ForeColor)
            Dim result As Boolean = ctr.DownloadRemitsFromSveaFinans(_opusGlobal.ActiveBusiness.ActorID, fullName, messages)
            AppendControllerMessages(messages)
            If result Then
                ' An empty fullName after a successful call means the service had nothing new,
                ' which is logged as NothingToDo rather than Failed.
                If Not (fullName = "") Then
                    fileName = IO.Path.GetFileName(fullName)
                    txtPath.Text = fileName
                    AppendInfoLine(ProjectResources.frmAutoRead_FileSavedToDisk & " " & fullName, Color.Green)
                    txtStatus.Text = ProjectResources.frmAutoRead_ProcessingFile
                    AppendInfoLine(ProjectResources.frmAutoRead_ProcessingFile & " " & fileName, txtInfoMessages.ForeColor)
                    Dim infoMessages As New List(Of String)
                    Dim readResult As Integer = ReadFile(fullName, Me, infoLog:=infoMessages, invoicePaymentFileID:=invoicePaymentFileID)
                    AppendControllerMessages(infoMessages)
                    If CanRenameFile(readResult) Then
                        RenameFile(fullName)
                        filesProcessed = 1
                    End If

                    information = ProjectResources.frmAutoRead_ProcessedFiles & filesProcessed.ToString
                    ' Same result mapping as cmdOK: 2 is OK, 1 is NotOK, anything else Failed; the
                    ' count shown is 1 only when the file could be renamed.
                    If readResult = 2 Then
                        logStatus = InvoicePaymentLogStatusType.OK
                        AppendInfoLine(information, Color.Green)
                    ElseIf readResult = 1 Then
                        logStatus = InvoicePaymentLogStatusType.NotOK
                        AppendInfoLine(information, Color.Red)
                    Else
                        logStatus = InvoicePaymentLogStatusType.Failed
                        AppendInfoLine(information, Color.Red)
                    End If
                Else
                    information = ProjectResources.frmAutoRead_NoFilesToRead
                    logStatus = InvoicePaymentLogStatusType.NothingToDo
                    AppendInfoLine(information, txtInfoMessages.ForeColor)
                End If
                txtPath.Text = ""
            Else
                information = ProjectResources.frmAutoRead_ProblemToDownload
                logStatus = InvoicePaymentLogStatusType.Failed
                AppendInfoLine(information, Color.Red)

            End If
            txtStatus.Text = information
            txtPath.Text = ""
        Finally
            ' Logged even when nothing was downloaded; fileName is then "" and
            ' invoicePaymentFileID stays 0.
            WriteClickLog(AutoReadEnum.SveaFinans, "DownloadFile", _clickLog, logStatus, fileName, invoicePaymentFileID)
            _clickLog = saveLog
        End Try
    End Sub

    ''' <summary>
    ''' Writes one payment-log row holding the collected click text; errors are swallowed so logging
    ''' inside a Finally never replaces the caller's own outcome.
    ''' </summary>
    Private Sub WriteClickLog(ByVal systemType As AutoReadEnum, ByVal action As String, ByVal clickLog As StringBuilder, ByVal statusType As BusinessLogic.Enums.InvoicePaymentLogStatusType, ByVal fileName As String, ByVal invoicePaymentFileID As Integer)
        Try
            ' With no active business or user, 0 is logged for that ID instead of failing.
            Dim actorID As Integer = 0
            If Not _opusGlobal.ActiveBusiness Is Nothing Then
                actorID = _opusGlobal.ActiveBusiness.ActorID
            End If
            Dim userID As Integer = 0
            If Not _opusGlobal.ActiveUser Is Nothing Then
                userID = _opusGlobal.ActiveUser.UserID
            End If
            Dim cmdAdo As New BusinessLogic.DA.ADO.AutoReadAccessor
            cmdAdo.AddPaymentLog(systemType, action, actorID, userID, clickLog.ToString, fileName, statusType, invoicePaymentFileID)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AppendInfoLine(ByVal text As String, ByVal lineColor As System.Drawing.Color)
        If text Is Nothing Then
            text = ""
        End If
        ' Line breaks become spaces so each entry takes exactly one time-stamped line in both the
        ' box and the click log.
        text = text.Replace(vbNewLine, " ").Replace(vbCr, " ").Replace(vbLf, " ")

        text = DateTime.Now.ToString("HH:mm:ss") & "  " & text
        If Not (_clickLog Is Nothing) Then
            _clickLog.AppendLine(text)
        End If
        ' Moving the caret to the end before setting SelectionColor colours only the appended
        ' text; the colour is reset afterwards so later typing uses the default.
        txtInfoMessages.SelectionStart = txtInfoMessages.TextLength
        txtInfoMessages.SelectionLength = 0
        txtInfoMessages.SelectionColor = lineColor
        txtInfoMessages.AppendText(text & Environment.NewLine)
        txtInfoMessages.SelectionColor = txtInfoMessages.ForeColor
        txtInfoMessages.ScrollToCaret()
        ' Forces a repaint so lines appear while a long download or read is still blocking the UI
        ' thread.
        txtInfoMessages.Refresh()
    End Sub

    Private Sub AppendControllerMessages(ByVal messages As List(Of String))
        If Not (messages Is Nothing) Then
            For Each message As String In messages
                'now the color
                Dim text As String = message
                Dim lineColor As Color = txtInfoMessages.ForeColor
                ' Prefix lengths include the trailing space: "[ERR] bad row" shows "bad row" in
                ' red; unprefixed messages keep the default colour and full text.
                If message.StartsWith("[OK] ") Then
                    lineColor = Color.Green
                    text = message.Substring(5)
                ElseIf message.StartsWith("[ERR] ") Then
                    lineColor = Color.Red
                    text = message.Substring(6)
                ElseIf message.StartsWith("[INFO] ") Then
                    text = message.Substring(7)
                End If
                AppendInfoLine(text, lineColor)
            Next
        End If
    End Sub


    Private Sub ReadPayzmart()
        'Get remitfiles
        'For each remitfile, download file and process it
        Dim filesProcessed As Integer = 0
        Dim ctr As New PayzmartController
        Dim remitFile As String
        Dim information As String
        txtStatus.Text = ProjectResources.frmAutoRead_DownloadingFromPayzmart
        ' Fetches at most one file; remitFile comes back as a path, or "" when nothing is waiting.
        If ctr.DownloadRemitsFromPayzmart(_opusGlobal.ActiveBusiness.ActorID, remitFile) Then
            If remitFile <> "" Then
                txtPath.Text = IO.Path.GetFileName(remitFile)
                txtStatus.Text = ProjectResources.frmAutoRead_ProcessingFile
                Dim result As Integer = ReadFile(remitFile, Me)
                If CanRenameFile(result) Then
                    RenameFile(remitFile)
                    filesProcessed = 1
                End If
                information = ProjectResources.frmAutoRead_ProcessedFiles & filesProcessed.ToString
            Else
                information = ProjectResources.frmAutoRead_NoFilesToRead
            End If
            ' These clears are overwritten just below by the final status text.
            txtStatus.Text = ""
            txtPath.Text = ""
        Else
            information = ProjectResources.frmAutoRead_ProblemToDownload
        End If
        txtStatus.Text = information
        txtPath.Text = ""
    End Sub

    ''' <summary>
    ''' Results 1 and 2 both mean the reader consumed the file, so it may be renamed; other results
    ''' leave it in place.
    ''' </summary>
    Private Function CanRenameFile(ByVal result As Integer)
        Return result = 1 OrElse result = 2
    End Function

    Private Sub ReadPayEx()
        'Get remitfiles
        'For each remitfile, download file and process it
        Dim filesProcessed As Integer = 0
        Dim ctr As New PayExController
        Dim remitFile As String
        Dim information As String
        txtStatus.Text = ProjectResources.frmAutoRead_DownloadingFromPayEx
        ' Same single-file flow as ReadPayzmart, through a different controller.
        If ctr.DownloadRemitsFromPayEx(_opusGlobal.ActiveBusiness.ActorID, remitFile) Then
            If remitFile <> "" Then
                txtPath.Text = IO.Path.GetFileName(remitFile)
                txtStatus.Text = ProjectResources.frmAutoRead_ProcessingFile
                ' The file is renamed and counted only when the result allows a rename.
                If CanRenameFile(ReadFile(remitFile, Me)) Then
                    RenameFile(remitFile)
                    filesProcessed = 1
                End If
                information = ProjectResources.frmAutoRead_ProcessedFiles & filesProcessed.ToString
            Else
                information = ProjectResources.frmAutoRead_NoFilesToRead
            End If
            txtStatus.Text = ""
            txtPath.Text = ""
        Else
            information = ProjectResources.frmAutoRead_ProblemToDownload
        End If
        txtStatus.Text = information
        txtPath.Text = ""
    End Sub

    Private Sub ReadRivr()
        'Get remitfiles
        'For each remitfile, download file and process it
        Dim filesProcessed As Integer = 0
        Dim ctr As New RivrController
        Dim remitFile As String
        Dim information As String
        txtStatus.Text = ProjectResources.frmAutoRead_DownloadingFromRivr
        ' Same single-file flow as ReadPayzmart; the download result and an empty path decide the
        ' final status text.
        If ctr.DownloadRemitsFromRivr(_opusGlobal.ActiveBusiness.ActorID, remitFile) Then
            If remitFile <> "" Then
                txtPath.Text = IO.Path.GetFileName(remitFile)
                txtStatus.Text = ProjectResources.frmAutoRead_ProcessingFile
                If CanRenameFile(ReadFile(remitFile, Me)) Then
                    RenameFile(remitFile)
                    filesProcessed = 1
                End If
                information = ProjectResources.frmAutoRead_ProcessedFiles & filesProcessed.ToString
            Else
                information = ProjectResources.frmAutoRead_NoFilesToRead
            End If
            txtStatus.Text = ""
            txtPath.Text = ""
        Else
            information = ProjectResources.frmAutoRead_ProblemToDownload
        End If
        txtStatus.Text = information
        txtPath.Text = ""
    End Sub

    ''' <summary>
    ''' autoRead receives this form and is passed on ByRef; infoLog collects reader messages for the
    ''' info box, and invoicePaymentFileID is returned ByRef for the payment log.
    ''' </summary>
    Private Function ReadFile(ByVal strFilePath As String, ByRef autoRead As Object, Optional ByVal remitFile As RemitFile = Nothing, Optional ByVal infoLog As List(Of String) = Nothing, Optional ByRef invoicePaymentFileID As Integer = 0) As Integer
        Dim interestInvoices() As Rallavik.AutoReader.clsUOAutoReader.InterestInvoice2
        Dim fileID As Integer
        ' fileID and interestInvoices are output values filled by the reader and used only when
        ' the result is 2.
        Dim result As Integer = Rallavik.AutoReader.modAutoReader.ReadFile(strFilePath, autoRead, fileID, interestInvoices, GetAutoReadSettings, remitFile, infoLog, invoicePaymentFileID)
        If result = 2 Then
            If Not (interestInvoices Is Nothing) Then
                If interestInvoices.Length > 0 Then
                    Dim chkOK As Boolean = True
                    ' Interest invoices are created only on full success and only when the reader
                    ' returned at least one.
                    CreateInterestInvoice(chkOK, interestInvoices)
                End If
            End If
            ' The report for the read file is printed only on full success; partial results (1)
            ' skip it.
            PrintReport(fileID, 3, True)
        End If
        Return result
    End Function

    Private Sub RenameFile(ByVal filename As String)
        ' Renaming is left to the AutoReader module, so the new name follows its rules.
        Rallavik.AutoReader.modAutoReader.RenameFile(filename)
    End Sub


End Class
