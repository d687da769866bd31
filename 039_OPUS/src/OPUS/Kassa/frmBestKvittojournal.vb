' Lets the user choose a date range and then preview or print a receipt journal report for it.
' Both buttons read the two date pickers into the public sDatumFrom and sDatumTom fields and stop
' quietly unless both texts parse as dates. They then choose one of two report layouts from the
' global customer code and fill its period, cost-centre and name fields from globals. Preview
' calls Run on the filled report, while print hands it to PrintUI.PrintReport. The two click
' handlers repeat the same setup, so a change to one must be made in the other as well.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Friend Class frmBestKvittojournal
	Inherits OPUS.UI.General.frmBase
     
	''' <summary>
	''' Both fields are overwritten with the raw picker texts on every button click, before
	''' validation, so after a rejected click they hold the unparseable text.
	''' </summary>
	Public sDatumFrom As String
	Public sDatumTom As String
	
	
	''' <summary>
	''' Fills the chosen report layout with the selected period and the user's cost centre and name,
	''' then shows it on screen.
	''' </summary>
	Private Sub cmdForhandsgranska_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForhandsgranska.Click
		
		Dim ReportKvittojournal As rptKvittojournal
        Dim ReportKvittojournalLANVIVIO As rptKvittojournalLANVIVIO
        ReportKvittojournal = New rptKvittojournal
        ReportKvittojournalLANVIVIO = New rptKvittojournalLANVIVIO
		
		sDatumFrom = SSDateComboFrom.Text
		sDatumTom = SSDateComboTom.Text
		' Only whether each text parses as a date is tested; if either fails, the handler ends
		' with no message and no report.
		If Not IsDate(sDatumFrom) OrElse Not IsDate(sDatumTom) Then Exit Sub
		' Customers PTJC and PTJL get the separate LANVIVIO layout, which shows the period as one text
		' and also the date the report was produced.
		Select Case gsKund
			Case "PTJC", "PTJL"
                ReportKvittojournalLANVIVIO.Restart()
                ' The period label shows the two picker texts joined by " - " exactly as entered,
                ' not reformatted, while the date properties below get the parsed values.
                ReportKvittojournalLANVIVIO.txtPeriod.Text = sDatumFrom & " - " & sDatumTom
                ' CDate parses the picker text in the current culture; an empty picker has left
                ' the handler above.
                ReportKvittojournalLANVIVIO.sDatumFrom = CDate(sDatumFrom)
                ReportKvittojournalLANVIVIO.sDatumTom = CDate(sDatumTom)
                ReportKvittojournalLANVIVIO.Kstansvar.Text = gsCostCenter
                ReportKvittojournalLANVIVIO.Namn.Text = gsName
                ' The production date is today's date in the current culture's short date format,
                ' independent of the chosen period.
                ReportKvittojournalLANVIVIO.txtUtdatum.Text = VB6.Format(Now, "short date")
                ReportKvittojournalLANVIVIO.Run() 'preview
			Case Else
                ReportKvittojournal.Restart()
                ' The default layout shows the start and end in separate text boxes and carries no
                ' production date.
                ReportKvittojournal.Datumfrom.Text = sDatumFrom
                ReportKvittojournal.Datumtom.Text = sDatumTom
                ReportKvittojournal.sDatumFrom = CDate(sDatumFrom)
                ReportKvittojournal.sDatumTom = CDate(sDatumTom)
                ' Customers HLL and NO get the cost-centre caption from resource 351; other codes
                ' reaching the final case get an empty caption, so the cost-centre value prints
                ' without a label.
                Select Case gsKund
                    Case "HLL"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(351)
                    Case "NO"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(351)
                    Case "PTJC"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(352) & ":"
                    Case "PTJL"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(352) & ":"
                    Case Else
                        ReportKvittojournal.lblKstAnsvar.Text = ""
                End Select
                ReportKvittojournal.Kstansvar.Text = gsCostCenter
                ReportKvittojournal.Namn.Text = gsName
                ReportKvittojournal.Run() 'preview
		End Select
	End Sub
	
	''' <summary>
	''' Does the same setup as the preview button but sends the report to the printer path instead
	''' of calling Run.
	''' </summary>
	Private Sub cmdSkrivut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkrivut.Click
		
        Dim ReportKvittojournal As rptKvittojournal
        Dim ReportKvittojournalLANVIVIO As rptKvittojournalLANVIVIO
        ReportKvittojournal = New rptKvittojournal
        ReportKvittojournalLANVIVIO = New rptKvittojournalLANVIVIO
		
		sDatumFrom = SSDateComboFrom.Text
		sDatumTom = SSDateComboTom.Text
		If Not IsDate(sDatumFrom) OrElse Not IsDate(sDatumTom) Then Exit Sub
		Select Case gsKund
			Case "PTJC", "PTJL"
                ReportKvittojournalLANVIVIO.Restart()
                ReportKvittojournalLANVIVIO.txtPeriod.Text = sDatumFrom & " - " & sDatumTom
                ReportKvittojournalLANVIVIO.sDatumFrom = CDate(sDatumFrom)
                ReportKvittojournalLANVIVIO.sDatumTom = CDate(sDatumTom)
                ReportKvittojournalLANVIVIO.Kstansvar.Text = gsCostCenter
                ReportKvittojournalLANVIVIO.Namn.Text = gsName
                ReportKvittojournalLANVIVIO.txtUtdatum.Text = VB6.Format(Now, "short date")
                ' PrintReport receives the filled report together with the Kvittojournal print
                ' type; all further output handling is left to that call.
                OPUS.UI.General.PrintUI.PrintReport(ReportKvittojournalLANVIVIO, OPUS.UI.General.PrintType.Kvittojournal)
            Case Else
                ReportKvittojournal.Restart()
                ReportKvittojournal.Datumfrom.Text = sDatumFrom
                ReportKvittojournal.Datumtom.Text = sDatumTom
                ReportKvittojournal.sDatumFrom = CDate(sDatumFrom)
                ReportKvittojournal.sDatumTom = CDate(sDatumTom)
                Select Case gsKund
                    Case "HLL"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(351)
                    Case "NO"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(351)
                    Case "PTJC"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(352) & ":"
                    Case "PTJL"
                        ReportKvittojournal.lblKstAnsvar.Text = LoadResString(352) & ":"
                    Case Else
                        ReportKvittojournal.lblKstAnsvar.Text = ""
                End Select
                ReportKvittojournal.Kstansvar.Text = gsCostCenter
                ReportKvittojournal.Namn.Text = gsName
                OPUS.UI.General.PrintUI.PrintReport(ReportKvittojournal, OPUS.UI.General.PrintType.Kvittojournal)
		End Select
	End Sub
	
	Private Sub cmdStang_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStang.Click
		Me.Close()
	End Sub
    ''' <summary>
    ''' Sets every visible caption and the window title from resource strings, replacing the base
    ''' form's Translate.
    ''' </summary>
    Public Overrides Sub Translate()
        cmdStang.Text = LoadResString(4)
        cmdSkrivut.Text = LoadResString(6)
        cmdForhandsgranska.Text = LoadResString(8)
        lblDatumTom.Text = LoadResString(276)
        lblDatumfrom.Text = LoadResString(367)
        Me.Text = LoadResString(1917)
    End Sub
	
	Private Sub frmBestKvittojournal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        ' Captions are set on Load so the form shows translated texts from its first display.
        Call Translate()
		
	End Sub
End Class
End Namespace
