' Menu and button handlers for the main form. Each menu item opens a modal dialog, and several
' call LaddaÖversikt to reload the overview afterwards, since ShowDialog blocks until the dialog
' closes. Evlevan holds the shared state: gsKund, the customer code, decides whether the
' reconciliation date check runs and which report layout is printed, while gsName and gsCostCenter
' fill the header fields. The print button reruns the query last stored in sSenasteSql and binds
' its recordset to one of three reports. Closing the form detaches RefreshData from the global
' business events.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Namespace OPUS.Kassa
Partial Friend Class frmMain
	Inherits OPUS.UI.General.frmBase

  ''' <summary>
  ''' Declared WithEvents so the Handles clauses in this class can bind to their events; txtNamn and
  ''' txtAnsvar are filled once in frmMain_Activated.
  ''' </summary>
  Public WithEvents txtNamn As System.Windows.Forms.TextBox
  Public WithEvents txtAnsvar As System.Windows.Forms.TextBox
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents lblKstlAnsv As System.Windows.Forms.Label
  Public WithEvents lblFromUntil As System.Windows.Forms.Label
  Public WithEvents txtPlus2 As System.Windows.Forms.TextBox
  Public WithEvents txtMinus2 As System.Windows.Forms.TextBox
  Public WithEvents lblSumma As System.Windows.Forms.Label
  ''' <summary>
  ''' Its Click is handled by cmdUppdatera_Click, which only reloads the overview.
  ''' </summary>
  Public WithEvents cmdUppdatera As OPUS.UI.General.OpusButton

  Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
2:    Me.Close()
	End Sub
	
	
	''' <summary>
	''' Activated fires every time the form regains focus, including after the Me.Activate calls
	''' below, so bLoaded limits the header fill to the first activation and later activations leave
	''' any edits in the two boxes untouched.
	''' </summary>
	Private Sub frmMain_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
3:    If bLoaded = False Then
4:      bLoaded = True
5:      txtAnsvar.Text = Evlevan.gsCostCenter
6:      txtNamn.Text = Evlevan.gsName
7:    End If
	End Sub
	
	
  ''' <summary>
  ''' Removing the RefreshData handlers stops the long-lived global instance from keeping this
  ''' closed form reachable and calling into it when the active business is refreshed or changed;
  ''' the IsStartedFromElderix flag is then passed to the global instance.
  ''' </summary>
  Private Sub frmMain_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
8:    RemoveHandler OPUS.[Global].OpusGlobal.Instance().ActiveBusinessRefreshed, AddressOf RefreshData
9:    RemoveHandler OPUS.[Global].OpusGlobal.Instance().ActiveBusinessChanged, AddressOf RefreshData
10:   OPUS.[Global].OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
	End Sub
	
  ''' <summary>
  ''' Reimport needs two Yes answers in a row, first to a three-part message built from resource
  ''' strings, then to a separate confirmation; any No leaves everything as is, and only after the
  ''' reimport dialog closes is the overview reloaded.
  ''' </summary>
  Public Sub mnuAterimport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAterimport.Click
    Dim sMess As String
    Dim svar As MsgBoxResult
    sMess = Evlevan.LoadResString(901) & vbCrLf
14:   sMess = sMess & Evlevan.LoadResString(902) & vbCrLf
15:   sMess = sMess & Evlevan.LoadResString(903)
16:   svar = MsgBox(sMess, MsgBoxStyle.Question + MsgBoxStyle.YesNo, Evlevan.LoadResString(904))
17:   If svar = MsgBoxResult.Yes Then
18:     svar = MsgBox(Evlevan.LoadResString(905), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Evlevan.LoadResString(904))
19:     If svar = MsgBoxResult.Yes Then
20:       Dim frm As New frmReimport
21:       frm.ShowDialog()
23:       frm = Nothing
24:       LaddaÖversikt()
25:     Else
        'Göra inget!!!
26:     End If
27:   Else
      'Göra inget!!!
28:   End If
	End Sub
	
  ''' <summary>
  ''' Shows frmBestAvst1480 modally; the overview is not reloaded afterwards.
  ''' </summary>
  Public Sub mnuAvstamning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAvstamning.Click
    Dim frm As frmBestAvst1480
33:   frm = New frmBestAvst1480
34:   frm.ShowDialog()
	End Sub
	
  ''' <summary>
  ''' After frmMakuleraKvitto closes, the overview is reloaded.
  ''' </summary>
  Public Sub mnuFörsäljning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFörsäljning.Click
    Dim frm As New frmMakuleraKvitto
41:   frm.ShowDialog()
42:   LaddaÖversikt()
	End Sub
	
  Public Sub mnuRegistrera_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistrera.Click
    Dim frm As frmRegistrera
46:   frm = New frmRegistrera
47:   frm.ShowDialog()
48:   LaddaÖversikt()
	End Sub
	
  Public Sub mnuAterutskrift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAterutskrift.Click
    Dim frm As frmRapporter
51:   frm = New frmRapporter
52:   frm.ShowDialog()
	End Sub
	
  ''' <summary>
  ''' Same effect as cmdExit; closing runs frmMain_FormClosed.
  ''' </summary>
  Public Sub mnuAvsluta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAvsluta.Click
55:   Me.Close()
	End Sub
	
  ''' <summary>
  ''' For customer code NO the dialog is refused when the latest stored reconciliation date lies
  ''' after today; every other code skips the check and goes straight to the dialog.
  ''' </summary>
  Public Sub mnuAvstämning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAvstämning.Click
    Dim frm As frmAvstämning
    Dim datSenaste As Date
59:   Select Case Evlevan.gsKund
      Case "NO"
        ' DateDiff counts day boundaries from Now to datSenaste, so a latest date two days ahead
        ' gives 2 and blocks the dialog, while the same day gives 0 and lets it open; CDate throws
        ' if the returned value cannot be converted to a date.
        datSenaste = CDate(Evlevan.GetSenasteAvstDatum())
        'Kolla om avstämningsdatum mindre än senaste avstämning
        If DateDiff(DateInterval.Day, Now, datSenaste) > 0 Then
          MsgBox(Evlevan.LoadResString(1956) & vbCrLf & Evlevan.LoadResString(1957) & vbCrLf & Evlevan.LoadResString(1958), MsgBoxStyle.Information, Evlevan.LoadResString(438))
          ' Leaves before frmAvstämning is created, so the overview is not reloaded either.
          Exit Sub
        End If
    End Select
60: frm = New frmAvstämning
61: frm.ShowDialog()
62: LaddaÖversikt()
65: Me.Activate()
  End Sub
  
  Public Sub mnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExport.Click
    ' The export print dialog, up to the overview's to-date (the dialog reads it from sDatumFom on load).
    Dim frm As New frmBestUtskriftExport
    frm.sDatumFom = SSDateComboTom.Value
    frm.ShowDialog()
    frm = Nothing
  End Sub
	
  Public Sub mnuImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImport.Click
    Dim frm As frmImport
97:   frm = New frmImport
98:   frm.ShowDialog()
99:   LaddaÖversikt()
	End Sub
	
  Public Sub mnuKvittojournal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKvittojournal.Click
    Dim frm As frmBestKvittojournal
102:  frm = New frmBestKvittojournal
103:  frm.ShowDialog()
	End Sub
	
  ''' <summary>
  ''' Me.Activate after the about box hands focus back to the main form.
  ''' </summary>
  Public Sub mnuOm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOm.Click
    Dim frm As frmAbout
107:  frm = New frmAbout
108:  frm.ShowDialog()
109:  Me.Activate()
	End Sub
	
  Public Sub mnuRegistervård_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistervård.Click
    Dim frm As frmRegistervård
112:  frm = New frmRegistervård
113:  frm.ShowDialog()
114:  LaddaÖversikt()
	End Sub
	
  Public Sub mnuSammandrag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSammandrag.Click
    Dim frm As frmBestSammandrag
117:  frm = New frmBestSammandrag
118:  frm.ShowDialog()
	End Sub
	
  Public Sub cmdUppdatera_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUppdatera.Click
122:  LaddaÖversikt()
	End Sub
	
  ''' <summary>
  ''' Prints whatever the overview last queried: the SQL kept in sSenasteSql is reopened as a
  ''' static, read-only recordset and handed to the report chosen by gsKund, together with the
  ''' selection text sUrval and the date range from the two combos.
  ''' </summary>
  Private Sub cmdUtskrift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUtskrift.Click
    Dim rpt As rptKonto
    Dim rptLANVIVIO As rptKontoLANVIVIO
    Dim rptOversikt As rptOversikt

130:   rpt = New rptKonto
131:   rptLANVIVIO = New rptKontoLANVIVIO
132:   rptOversikt = New rptOversikt

136:   On Error GoTo UtskriftErr
137:   System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
138:   rdoRSutskrift = New ADODB.Recordset
139:   rdoRSutskrift.Open(sSenasteSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdText)
141:   Select Case Evlevan.gsKund
	    ' Only NO, PTJL and HLL produce a report; any other code opens and closes the recordset
	    ' without showing anything.
	    Case "NO"
        ' The wait cursor is reset before the preview in this branch, while the other two keep it
        ' until PrintReport returns.
        System.Windows.Forms.Cursor.Current = Cursors.Default
154:       rptOversikt.rdoRSutskrift = rdoRSutskrift
155:       rptOversikt.Urval.Text = sUrval
156:       rptOversikt.Dato.Text = VB6.Format(Now, "short date")
157:       rptOversikt.Period.Text = CStr(SSDateComboFrom.Value & " - " & SSDateComboTom.Value)
        rptOversikt.txtNamn.Text = Evlevan.gsName
158:       Call PrintUI.PrintReport(rptOversikt, PrintType.PrintPreview)
        rptOversikt = Nothing
      ' The only layout that also receives the cost center.
      Case "PTJL"
        rptLANVIVIO.rdoRSutskrift = rdoRSutskrift
        rptLANVIVIO.txtNamn.Text = Evlevan.gsName
        rptLANVIVIO.txtKst.Text = Evlevan.gsCostCenter
        rptLANVIVIO.Urval.Text = sUrval
        rptLANVIVIO.Dato.Text = VB6.Format(Now, "short date")
        rptLANVIVIO.Period.Text = CStr(SSDateComboFrom.Value & " - " & SSDateComboTom.Value)
        Call PrintUI.PrintReport(rptLANVIVIO, PrintType.PrintPreview)
        rptLANVIVIO = Nothing
      Case "HLL"
171:       rpt.rdoRSutskrift = rdoRSutskrift
172:       rpt.Urval.Text = sUrval
173:       rpt.Dato.Text = VB6.Format(Now, "short date")
174:       rpt.Period.Text = CStr(SSDateComboFrom.Value & " - " & SSDateComboTom.Value)
175:       rpt.txtNamn.Text = Evlevan.gsName
        Call PrintUI.PrintReport(rpt, PrintType.PrintPreview)
        rpt = Nothing
    End Select
182:   rdoRSutskrift.Close()
    rdoRSutskrift = Nothing
184:   System.Windows.Forms.Cursor.Current = Cursors.Default
185:   Exit Sub
' Any runtime error after the On Error line lands here: the cursor is restored, the error number
' and description are shown, and the recordset is closed only if it exists and its State has the
' adStateOpen bit set, since the failure may have happened before or during Open.
UtskriftErr: 
187:   System.Windows.Forms.Cursor.Current = Cursors.Default
188:   MsgBox(Evlevan.LoadResString(916) & ":" & Str(Err.Number) & " - " & Err.Description, MsgBoxStyle.OkOnly, Evlevan.LoadResString(917))
189:   If Not rdoRSutskrift Is Nothing AndAlso (rdoRSutskrift.State And ADODB.ObjectStateEnum.adStateOpen) = ADODB.ObjectStateEnum.adStateOpen Then rdoRSutskrift.Close()
    rdoRSutskrift = Nothing
	End Sub
End Class
End Namespace
