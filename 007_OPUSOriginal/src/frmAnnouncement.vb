' frmAnnouncement, the notices window: Service.OpenAnnouncement sets startMode
' (1: the selected patient's notices, from the announcement event of the main window; other values: the notices of a period);
' frmAnnouncementDetail calls cmdCustomerAnnouncement_Click (startMode 1) or cmdChose_Click (the others) to list the notices
' again after an action. The lists are clsAnnouncement's (GetCustomerAnnouncement, GetNewAnnouncement,
' GetAnnouncementByDateWithFilter with its four filter bits); a double click opens frmAnnouncementDetail on that notice,
' filled with the fields its own buttons read (lblAnnouncementID, lblOpusPatientNo, txtAnnNote) and the notice's person.
Public Class frmAnnouncement
    Inherits OPUS.UI.General.frmBase

    Public startMode As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        dtpFrom.Value = Today
        dtpTo.Value = Today
    End Sub

    Private Sub frmAnnouncement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsAnn As New clsAnnouncement
        If startMode = 1 Then
            cmdCustomerAnnouncement_Click(Nothing, New System.EventArgs())
        Else
            FillGrid(clsAnn.GetNewAnnouncement())
        End If
    End Sub

    ''' <summary>
    ''' The notices processed in the period, of the kinds checked (bits 1 moved in, 2 moved out, 4 changed, 8 found by search).
    ''' </summary>
    Public Sub cmdChose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChose.Click
        Dim clsAnn As New clsAnnouncement
        Dim filter As Short = 0
        If chkMovedIn.Checked Then filter += 1
        If chkMovedOut.Checked Then filter += 2
        If chkChanged.Checked Then filter += 4
        If chkSearch.Checked Then filter += 8
        FillGrid(clsAnn.GetAnnouncementByDateWithFilter(dtpFrom.Value, dtpTo.Value, filter))
    End Sub

    ''' <summary>
    ''' The notices of the selected patient.
    ''' </summary>
    Public Sub cmdCustomerAnnouncement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustomerAnnouncement.Click
        Dim clsAnn As New clsAnnouncement
        FillGrid(clsAnn.GetCustomerAnnouncement(GLBPID))
    End Sub

    Private Sub FillGrid(ByVal rs As ADODB.Recordset)
        Dim clsAnn As New clsAnnouncement
        grdAnnouncement.Rows.Clear()
        If rs Is Nothing Then Exit Sub
        Do While Not rs.EOF
            grdAnnouncement.Rows.Add(rs.Fields("AnnouncementID").Value, clsAnn.FormatPersonalNo(CStr(rs.Fields("PersonalNo").Value)), rs.Fields("FirstName").Value & " " & rs.Fields("LastName").Value, clsAnn.GetReason(Val(rs.Fields("Reason1").Value & "")), clsAnn.GetProcessResult(Val(rs.Fields("processResult").Value & "")), rs.Fields("ProcessDate").Value)
            rs.MoveNext()
        Loop
    End Sub

    Private Sub grdAnnouncement_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAnnouncement.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim clsAnn As New clsAnnouncement
        Dim rs As ADODB.Recordset = clsAnn.GetCurrentAnnouncement(CInt(grdAnnouncement.Rows(e.RowIndex).Cells(0).Value))
        If rs Is Nothing OrElse rs.EOF Then Exit Sub
        Dim frmDetail As New frmAnnouncementDetail
        frmDetail.lblAnnouncementID.Text = CStr(rs.Fields("AnnouncementID").Value)
        If Not IsDBNull(rs.Fields("Customer_ID").Value) Then
            frmDetail.lblOpusPatientNo.Text = CStr(clsAnn.GetPatientNo(CInt(rs.Fields("Customer_ID").Value)))
        Else
            frmDetail.lblOpusPatientNo.Text = ""
        End If
        frmDetail.txtAnnNote.Text = rs.Fields("Note").Value & ""
        frmDetail.lblLeftPersonalNo.Text = clsAnn.FormatPersonalNo(CStr(rs.Fields("PersonalNo").Value))
        frmDetail.lblLeftName.Text = rs.Fields("FirstName").Value & " " & rs.Fields("LastName").Value
        frmDetail.lblLeftAddress.Text = rs.Fields("Address1").Value & ""
        frmDetail.lblLeftPostalCode.Text = rs.Fields("PostalCode").Value & ""
        frmDetail.lblLeftCity.Text = rs.Fields("City").Value & ""
        frmDetail.lblReason.Text = clsAnn.GetReason(Val(rs.Fields("Reason1").Value & ""))
        frmDetail.lblProcessResult.Text = clsAnn.GetProcessResult(Val(rs.Fields("processResult").Value & ""))
        frmDetail.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
