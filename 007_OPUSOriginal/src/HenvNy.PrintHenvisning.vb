Option Strict Off
Option Explicit On
' HenvNy's print button prints the saved referral (the ID it was saved under) and closes.
' There is no report of the referral: it prints as the form shows the saved referral, in a plain report made in
' code (rptHenvisning below): the date, the receiver's and the patient's name and address, the three texts and the
' specialist list, one line each, with the journal's referral printout audited as the other printouts are.
Partial Friend Class HenvNy

    Private Sub PrintHenvisning(ByVal ID As Integer)
        Dim lines As New List(Of String)
        lines.Add(Me.Text & "  " & VB6.Format(Today, "Short Date"))
        lines.Add("")
        lines.Add(lNavn.Text)
        lines.Add(lAdr1.Text)
        If lAdr2.Text <> "" Then lines.Add(lAdr2.Text)
        lines.Add(lPostnr.Text & " " & lPoststed.Text)
        lines.Add("")
        lines.Add(lPNavn.Text & "  " & lFDato.Text)
        lines.Add(lPAdr1.Text)
        If lPAdr2.Text <> "" Then lines.Add(lPAdr2.Text)
        lines.Add(lPPostnr.Text & " " & lPPoststed.Text)
        For n As Short = 0 To 2
            lines.Add("")
            lines.Add(InnhT(n).Text)
        Next
        If txtSpesialister.Visible AndAlso txtSpesialister.Text <> "" Then
            lines.Add("")
            lines.Add(txtSpesialister.Text)
        End If
        OPUS.UI.General.PrintUI.PrintReport(New rptHenvisning(lines), OPUS.UI.General.PrintType.Report)
        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, ID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReferral, clsAudit.AuditSeverity.Low, "Print Referral PatientID " & GLBPID, False)
    End Sub

End Class

' The referral's printout: one text box a line in the detail section, each below the one before.
Friend Class rptHenvisning
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New(ByVal lines As List(Of String))
        Dim detail As New DataDynamics.ActiveReports.Detail()
        Dim top As Single = 0
        For Each line As String In lines
            Dim t As New DataDynamics.ActiveReports.TextBox()
            t.Text = line
            t.Location = New System.Drawing.PointF(0.5F, top)
            t.Size = New System.Drawing.SizeF(7.0F, 0.2F * Math.Max(1, line.Split(CChar(vbLf)).Length))
            top += t.Height
            detail.Controls.Add(t)
        Next
        Sections.Add(detail)
    End Sub

End Class
