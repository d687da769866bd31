Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.DA

' The four buttons of the home and patient-group filters, each doing what its name and what CreatePatientListSql
' (frmRptTHD.CreatePatientListSql.vb) reads of the two lists tell: a home is an item with the home's ActorID, a section
' one under its home's ID with its own ActorID in IdHelpString; a patient group an item with the ActorGroupID.
Partial Friend Class frmRptTHD

    ' Homes and their sections are picked together (several sections may be chosen); the names come from MainActor.
    Private Sub cmdAddHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddHome.Click
        Try
            Dim args As New OpenSelectHomeAndSectionEventArgs With {.IncludeHome = True, .IncludeSection = True, .MultiSelectSection = True}
            MessageBroker.Instance().PostMessage(Me, args)
            If args.Homes_ID Is Nothing OrElse args.Homes_ID.Count = 0 Then Exit Sub
            Dim homeID As Integer = 0
            Dim homeIndex As Integer = 0
            For Each row As DataRow In ActorNames(args.Homes_ID).Rows
                homeID = CInt(row("ActorID"))
                homeIndex = -1
                For i As Integer = 0 To lstHome.Items.Count - 1
                    If CType(lstHome.Items(i), CboItemOpus).ID = homeID AndAlso CType(lstHome.Items(i), CboItemOpus).IdHelpString Is Nothing Then homeIndex = i
                Next
                If homeIndex = -1 Then homeIndex = lstHome.Items.Add(New CboItemOpus(homeID, row("DisplayedName").ToString()))
            Next
            If args.Sections_ID IsNot Nothing AndAlso args.Sections_ID.Count > 0 Then
                For Each row As DataRow In ActorNames(args.Sections_ID).Rows
                    Dim sectionID As String = row("ActorID").ToString()
                    Dim exists As Boolean = False
                    For Each item As CboItemOpus In lstHome.Items
                        If item.IdHelpString = sectionID Then exists = True
                    Next
                    ' a section shows indented under the (last) home chosen with it
                    If Not exists Then lstHome.Items.Insert(homeIndex + 1, New CboItemOpus(homeID, "   " & row("DisplayedName").ToString(), sectionID))
                Next
            End If
            cmdDeleteHome.Enabled = lstHome.Items.Count > 0
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Function ActorNames(ByVal ids As List(Of Integer)) As DataTable
        Dim names As New List(Of String)
        Dim parameters As New List(Of SqlParameter)
        For i As Integer = 0 To ids.Count - 1
            names.Add("@id" & i)
            parameters.Add(New SqlParameter("@id" & i, ids(i)))
        Next
        Return DatabaseFactory.ExecuteDataSet("SELECT DisplayedName, ActorID FROM MainActor WHERE ActorID IN (" & String.Join(", ", names) & ")", Nothing, parameters, Nothing, 30, CommandType.Text).Tables(0)
    End Function

    ' Removing a home removes its sections too; removing a section leaves its home.
    Private Sub cmdDeleteHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteHome.Click
        Try
            If lstHome.SelectedIndex > -1 Then
                Dim item As CboItemOpus = CType(lstHome.SelectedItem, CboItemOpus)
                lstHome.Items.Remove(item)
                If item.IdHelpString Is Nothing Then
                    For i As Integer = lstHome.Items.Count - 1 To 0 Step -1
                        If CType(lstHome.Items(i), CboItemOpus).ID = item.ID Then lstHome.Items.RemoveAt(i)
                    Next
                End If
            End If
            cmdDeleteHome.Enabled = lstHome.Items.Count > 0
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ' The patient-category window opens with the listed groups ticked; on OK the list holds the groups ticked there.
    Private Sub cmdAddPatientGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddPatientGroup.Click
        Try
            Dim args As New OpenPatientCategoryEventArgs(True, 0)
            If lstPatientGroup.Items.Count > 0 Then
                args.ConnectedTo = New List(Of Integer)
                For Each item As CboItemOpus In lstPatientGroup.Items
                    args.ConnectedTo.Add(item.ID)
                Next
            End If
            MessageBroker.Instance().PostMessage(Me, args)
            If args.Result = DialogResult.OK Then
                lstPatientGroup.Items.Clear()
                For Each row As DataRow In args.ActorGroupTable.Rows
                    If args.ConnectedTo.Contains(CInt(row("ActorGroupID"))) Then lstPatientGroup.Items.Add(New CboItemOpus(CInt(row("ActorGroupID")), row("GroupName").ToString()))
                Next
            End If
            cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub cmdDeletePatientGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeletePatientGroup.Click
        Try
            If lstPatientGroup.SelectedIndex <> -1 Then lstPatientGroup.Items.Remove(lstPatientGroup.SelectedItem)
            cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub
End Class
