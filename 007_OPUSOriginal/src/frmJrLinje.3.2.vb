Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.Data.Main

Partial Public Class frmJrLinje

    Inherits OPUS.UI.General.frmBase

#Region "Declarations"


#End Region


    Public Sub LoadTVR2008ToothPostition()
        ' The table is rebuilt on every call. When the condition below fails, it stays empty with
        ' only its two columns.
        _dtTVR2008ToothPostition = New System.Data.DataTable("Teeth")
        _dtTVR2008ToothPostition.Columns.Add("Tooth")
        _dtTVR2008ToothPostition.Columns.Add("Position")
        Dim rw As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim strTooth As String
        ' The list is built only when a selection exists and it is not the resource 322 entry.
        ' Items.Count > 0 with SelectedIndex -1 would fail on the index.
        If Me.cboTn.Items.Count > 0 AndAlso Not DirectCast(Me.cboTn.Items(Me.cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth).Displayedname = LoadResString(322) Then

            For i = 0 To cboTn.Items.Count - 1
                ' Every item's display name, not just the selected one, must contain a space.
                ' InStr returns 0 when there is none, and Mid would then get a length of -1. The
                ' tooth is the text before the first space, so "11 x" gives "11".
                j = InStr(1, DirectCast(Me.cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                strTooth = Mid(DirectCast(Me.cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, j - 1)
                rw = Me._dtTVR2008ToothPostition.NewRow
                rw.Item("Tooth") = strTooth
                ' Position receives the same text as Tooth.
                rw.Item("Position") = strTooth
                Me._dtTVR2008ToothPostition.Rows.Add(rw)
            Next

        End If
    End Sub




    Public Sub ActivateForm()

        ' The setup below runs only on the first activation. The reamer focus below runs on every
        ' activation.
        If Not Me.bLoaded Then
            Me.bLoaded = True

            ShowJaw()

            ' The flag is True only while ClearSelection runs, so anything reading it can tell
            ' this clearing apart from a change made by the user.
            Me.IsLoadingNewTexts = True

            Me.dgvTreatments.ClearSelection()

            Me.IsLoadingNewTexts = False

        End If

        If Me.GrpCode = 29400 Or Me.GrpCode = 28300 Or Me.GrpCode = 20450 Then
            Me.tReamer0.Focus()
        End If

    End Sub
End Class
