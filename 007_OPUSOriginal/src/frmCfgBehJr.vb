''' <summary>
''' Shows and saves two journal settings for the current worker: whether the own price range is used
''' by default, and which tooth system is selected. On load, the checkboxes are filled from the
''' shared worker object, which is reloaded by pubWID and pubCID when needed. On OK, each choice is
''' written both to that object and to the worker's EmployeeActor row, and the form closes with OK.
''' Cancel closes without saving.
''' </summary>
Friend Class frmCfgBehJr
    Inherits OPUS.UI.General.frmBase

    Private Sub AvbrytPB_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles AvbrytPB.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmCfgBehJr_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Load

        'Collect worker details
        If objWkr.ID <> pubWID Then
            ' IniWorker is called only when the cached worker has another ID, so a worker that is
            ' already loaded is reused.
            objWkr.IniWorker(pubWID, pubCID)
        End If

        ' If the ID still differs, loading failed, so OK is disabled and nothing can be saved.
        If objWkr.ID <> pubWID Then
            UI.General.UserMessage.ShowError(Me, "Brukeropplysninger ikke funnet!")
            OKPB.Enabled = False
            Exit Sub
        End If

        'Show user selections
        chkUseOwnText.Checked = objWkr.EgenTakst
        ' A stored 0 shows as checked and 1 as unchecked. Any other value, such as 2, also shows
        ' as checked, so saving turns it into 0.
        Select Case objWkr.ToothSystem
            Case 0
                chkToothSystem.Checked = True
            Case 1
                chkToothSystem.Checked = False
            Case Else
                'default
                chkToothSystem.Checked = True
        End Select

    End Sub

    Private Sub OKPB_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OKPB.Click

        'Save user selections
        Dim myRSet As ADODB.Recordset = Nothing
        Dim sqlStr As String

        myRSet = New ADODB.Recordset()
        sqlStr = "select * from [EmployeeActor]" & " where [EmployeeLicenseID] = " & pubWID.ToString
        ' A keyset cursor with optimistic locking lets the fetched row be edited in place and
        ' written back by Update.
        myRSet.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If chkToothSystem.Checked = True Then
            objWkr.ToothSystem = 0
            myRSet.Fields("ToothSystem").Value = 0
        Else
            objWkr.ToothSystem = 1
            myRSet.Fields("ToothSystem").Value = 1
        End If

        If chkUseOwnText.Checked = True Then
            objWkr.EgenTakst = True
            myRSet.Fields("UseOwnPriceRange").Value = 1
        Else
            objWkr.EgenTakst = False
            myRSet.Fields("UseOwnPriceRange").Value = 0
        End If

        Try
            myRSet.Update()
        Finally
            ' release used resources
            If myRSet.EditMode <> ADODB.EditModeEnum.adEditNone Then myRSet.CancelUpdate()
            myRSet.Close()
            myRSet = Nothing
        End Try

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Public Overrides Sub Translate()

        ' Any failure while loading captions is only traced, so the captions not yet set keep
        ' their defaults.
        Try
            Me.Text = LoadResString(5451) ' "Behandleroppsett for journal"

            'Standard caption buttons
            OKPB.Text = LoadResString(3)
            AvbrytPB.Text = LoadResString(2)

            'Program specific items
            chkUseOwnText.Text = LoadResString(5453)  ' "Bruk 'Egen takst' som standard"
            chkToothSystem.Text = LoadResString(5459)
        Catch ex As Exception
            Trace.WriteLine("Exception: " & ex.Message)
        End Try

    End Sub
End Class
