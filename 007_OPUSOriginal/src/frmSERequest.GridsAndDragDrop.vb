' Builds the column layouts of TDBGrid1 and TDBGrid2, resets the form's inputs, and moves text
' from List1 into the 32 txtPlan boxes and the txtTreatUJ and txtTreatLJ boxes by drag and drop.
' Each grid gets twelve columns appended to its backing object, and eight of them are then marked
' hidden and locked both in the data and in the bound grid split. A drag starts in List1_MouseMove
' once the pointer leaves dragBoxFromMouseDown. It offers the item's text as a string, and it is
' cancelled by List1_QueryContinueDrag if the pointer leaves the form. The target handlers accept
' only a Move, which makes List1 delete the dropped item afterwards.
Imports log4net
Imports OPUS.UI.General
Imports OPUS.UI.General.OpusTextBoxValidationTypeEnum
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Rome.Service

Partial Friend Class frmSERequest

    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' One Integer per grid column, named and ordered like the columns appended in IniTDBGrid1 and
    ''' IniTDBGrid2, with Text_Renamed standing for the "Text" column.
    ''' </summary>
    Private Structure SERequestType
        Dim RegDate As Integer
        Dim Text_Renamed As Integer
        Dim RateNo As Integer
        Dim OrgRateNo As Integer
        Dim NoOf As Integer
        Dim Amount As Integer
        Dim Sum As Integer
        Dim JournalID As Integer
        Dim InternalCode As Integer
        Dim Tooth As Integer
        Dim Debit As Integer
        Dim IncrComp As Integer
        Dim Selected As Integer
    End Structure

    ''' <summary>
    ''' Values are set explicitly and may be stored or compared as numbers, so members must not be
    ''' renumbered; no member has the value 4.
    ''' </summary>
    Private Enum ToothMeasure
        Krona = 1
        Brostod = 2
        Broled = 3
        ProtesUJ = 5
        ProtesLJ = 6
        Protes = 7
        ProtesHUJ = 8
        ProtesHLJ = 9
    End Enum

    ''' <summary>
    ''' Values run from 1 to 7 with no gaps and are fixed explicitly, so new members should take
    ''' values after 7 rather than shift existing ones.
    ''' </summary>
    Private Enum SurfaceMeasure
        Amalgam = 1
        Composite = 2
        Glas = 3
        Fasad = 4
        Fissur = 5
        Guld = 6
        Porslin = 7
    End Enum

    ''' <summary>
    ''' Returns every input on the form to its empty state: all check boxes unchecked, all text
    ''' boxes blank, List1 emptied and the two sum labels blanked.
    ''' </summary>
    Private Sub ClearControls()

        chkIntention(0).CheckState = CheckState.Unchecked
        chkIntention(1).CheckState = CheckState.Unchecked
        chkIntention(2).CheckState = CheckState.Unchecked
        chkIntention(3).CheckState = CheckState.Unchecked
        chkIntention(4).CheckState = CheckState.Unchecked
        chkIntention(5).CheckState = CheckState.Unchecked
        chkIntention(6).CheckState = CheckState.Unchecked
        chkIntention(7).CheckState = CheckState.Unchecked
        chkIntention(8).CheckState = CheckState.Unchecked
        chkIntention(9).CheckState = CheckState.Unchecked

        chkInfo(0).CheckState = CheckState.Unchecked
        chkInfo(1).CheckState = CheckState.Unchecked
        chkInfo(2).CheckState = CheckState.Unchecked

        chkCost.CheckState = CheckState.Unchecked
        txtSent.Text = ""
        txtNo(0).Text = ""
        txtNo(1).Text = ""
        txtNo(2).Text = ""
        txtNo(3).Text = ""
        txtNo(4).Text = ""
        txtAnamnes.Text = ""
        txt81.Text = ""
        txtDentalTechnic.Text = ""

        txtTreatUJ.Text = ""
        txtTreatLJ.Text = ""
        txtNotes.Text = ""

        ' The five text box arrays each hold 32 entries, indexed 0 to 31; a loop bound above 31
        ' would index past the end of the array.
        Dim i As Short
        For i = 0 To 31
            txtPrev(i).Text = ""
        Next i
        For i = 0 To 31
            txtCaries(i).Text = ""
        Next i
        For i = 0 To 31
            txtPerio(i).Text = ""
        Next i
        For i = 0 To 31
            txtApikal(i).Text = ""
        Next i
        For i = 0 To 31
            txtPlan(i).Text = ""
        Next i
        List1.Items.Clear()
        ' Only labels 1 and 5 of lblSum are blanked; the other lblSum entries keep their text.
        lblSum(1).Text = ""
        lblSum(5).Text = ""

    End Sub

    ''' <summary>
    ''' CancelLoad lets loading code abort the form; the close is deferred to the first visibility
    ''' change so it happens after the form has started showing.
    ''' </summary>
    Private Sub frmSERequest_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If CancelLoad Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Defines the twelve columns of arrGenView and binds TDBGrid2 to its DataTable. ColType is
    ''' used to pick columns out of this list, so the append order and ColType must agree or the
    ''' wrong columns get hidden.
    ''' </summary>
    Private Sub IniTDBGrid2()

        'Adjust the TDBGrid

        Try

            arrGenView.AppendColumn("Reg datum", System.Type.GetType("System.String"), 0)
            arrGenView.AppendColumn("Text", System.Type.GetType("System.String"), 110)
            arrGenView.AppendColumn("Åtgärd", System.Type.GetType("System.String"), 180)
            arrGenView.AppendColumn("Antal", System.Type.GetType("System.String"), 0)
            ' Each hidden column is flagged in the DataColumn's ExtendedProperties as soon as it
            ' exists, so the flag is on the data before any grid is bound to it.
            arrGenView.DataColumn(ColType.NoOf).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Arvode", System.Type.GetType("System.Decimal"), 0)
            arrGenView.AppendColumn("Belopp", System.Type.GetType("System.Decimal"), 100)
            arrGenView.DataColumn(ColType.Sum).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("JournalID", System.Type.GetType("System.Int32"), 0)
            arrGenView.DataColumn(ColType.JournalID).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Kod", System.Type.GetType("System.String"), 0)
            arrGenView.DataColumn(ColType.InternalCode).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Tand/Käke", System.Type.GetType("System.String"), 0)
            arrGenView.DataColumn(ColType.Tooth).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Fördelning", System.Type.GetType("System.String"), 0)
            arrGenView.DataColumn(ColType.Debit).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Förhöjd ersättning", System.Type.GetType("System.Boolean"), 0)
            arrGenView.DataColumn(ColType.IncrComp).ExtendedProperties.Item("Visible") = False
            arrGenView.AppendColumn("Selekterad", System.Type.GetType("System.Boolean"), 0)
            arrGenView.DataColumn(ColType.Selected).ExtendedProperties.Item("Visible") = False

            ' The DataTable has to be bound before the split's DisplayColumns exist, so the Locked
            ' and Visible settings below must come after this line.
            TDBGrid2.DataSource = arrGenView.DataTable

            With TDBGrid2.Splits(0)

                ' Locking stops edits to these columns through the grid, and hiding them keeps
                ' them off screen. Together the two settings leave their values to code alone.
                .DisplayColumns(ColType.NoOf).Locked = True
                .DisplayColumns(ColType.Sum).Locked = True
                .DisplayColumns(ColType.JournalID).Locked = True
                .DisplayColumns(ColType.InternalCode).Locked = True
                .DisplayColumns(ColType.Tooth).Locked = True
                .DisplayColumns(ColType.Debit).Locked = True
                .DisplayColumns(ColType.IncrComp).Locked = True
                .DisplayColumns(ColType.Selected).Locked = True

                .DisplayColumns(ColType.NoOf).Visible = False
                .DisplayColumns(ColType.Sum).Visible = False
                .DisplayColumns(ColType.JournalID).Visible = False
                .DisplayColumns(ColType.InternalCode).Visible = False
                .DisplayColumns(ColType.Tooth).Visible = False
                .DisplayColumns(ColType.Debit).Visible = False
                .DisplayColumns(ColType.IncrComp).Visible = False
                .DisplayColumns(ColType.Selected).Visible = False

            End With

        Catch ex As Exception
            ' Errors are passed to ErrMod.VisErr with this routine's name instead of being thrown,
            ' so a failure part way leaves the grid only partly set up.
            ErrMod.VisErr(Me, ex, "frmSERequest.IniTDBGrid2")
        End Try

    End Sub

    ''' <summary>
    ''' Gives arrEstimate the same twelve columns as arrGenView and binds TDBGrid1 to it. Here all
    ''' columns are appended first and then flagged hidden, so the ColType lookups only need the
    ''' full list to exist.
    ''' </summary>
    Private Sub IniTDBGrid1()

        'Adjust the TDBGrid
        Try

            arrEstimate.AppendColumn("Reg datum", System.Type.GetType("System.String"), 0)
            arrEstimate.AppendColumn("Text", System.Type.GetType("System.String"), 110)
            arrEstimate.AppendColumn("Åtgärd", System.Type.GetType("System.String"), 180)
            arrEstimate.AppendColumn("Antal", System.Type.GetType("System.String"), 0)
            arrEstimate.AppendColumn("Arvode", System.Type.GetType("System.Decimal"), 0)
            arrEstimate.AppendColumn("Belopp", System.Type.GetType("System.Decimal"), 100)
            arrEstimate.AppendColumn("JournalID", System.Type.GetType("System.Int32"), 0)
            arrEstimate.AppendColumn("Kod", System.Type.GetType("System.String"), 0)
            arrEstimate.AppendColumn("Tand/Käke", System.Type.GetType("System.String"), 0)
            arrEstimate.AppendColumn("Fördelning", System.Type.GetType("System.String"), 0)
            arrEstimate.AppendColumn("Förhöjd ersättning", System.Type.GetType("System.Boolean"), 0)
            arrEstimate.AppendColumn("Selekterad", System.Type.GetType("System.Boolean"), 0)

            arrEstimate.DataColumn(ColType.JournalID).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.IncrComp).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.Debit).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.InternalCode).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.Tooth).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.NoOf).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.Sum).ExtendedProperties.Item("Visible") = False
            arrEstimate.DataColumn(ColType.Selected).ExtendedProperties.Item("Visible") = False

            TDBGrid1.DataSource = arrEstimate.DataTable

            With TDBGrid1.Splits(0)

                ' Locks and hides the same eight columns as TDBGrid2, so both grids show only
                ' date, text, action, fee and amount.
                .DisplayColumns(ColType.JournalID).Locked = True
                .DisplayColumns(ColType.IncrComp).Locked = True
                .DisplayColumns(ColType.Debit).Locked = True
                .DisplayColumns(ColType.InternalCode).Locked = True
                .DisplayColumns(ColType.Tooth).Locked = True
                .DisplayColumns(ColType.NoOf).Locked = True
                .DisplayColumns(ColType.Sum).Locked = True
                .DisplayColumns(ColType.Selected).Locked = True

                .DisplayColumns(ColType.NoOf).Visible = False
                .DisplayColumns(ColType.Sum).Visible = False
                .DisplayColumns(ColType.JournalID).Visible = False
                .DisplayColumns(ColType.InternalCode).Visible = False
                .DisplayColumns(ColType.Tooth).Visible = False
                .DisplayColumns(ColType.Debit).Visible = False
                .DisplayColumns(ColType.IncrComp).Visible = False
                .DisplayColumns(ColType.Selected).Visible = False

            End With

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest.IniTDBGrid1")
        End Try

    End Sub

    ''' <summary>
    ''' Shared drop handler for all 32 txtPlan boxes and both treatment boxes. Dropped text is
    ''' appended after a space to what the box already holds.
    ''' </summary>
    Private Sub _txtPlan_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTreatLJ.DragDrop, _txtPlan_31.DragDrop, _txtPlan_30.DragDrop, _txtPlan_29.DragDrop, _txtPlan_28.DragDrop, _txtPlan_27.DragDrop, _txtPlan_26.DragDrop, _txtPlan_25.DragDrop, _txtPlan_24.DragDrop, _txtPlan_23.DragDrop, _txtPlan_22.DragDrop, _txtPlan_21.DragDrop, _txtPlan_20.DragDrop, _txtPlan_19.DragDrop, _txtPlan_18.DragDrop, _txtPlan_17.DragDrop, _txtPlan_16.DragDrop, txtTreatUJ.DragDrop, _txtPlan_15.DragDrop, _txtPlan_14.DragDrop, _txtPlan_13.DragDrop, _txtPlan_12.DragDrop, _txtPlan_11.DragDrop, _txtPlan_10.DragDrop, _txtPlan_9.DragDrop, _txtPlan_8.DragDrop, _txtPlan_7.DragDrop, _txtPlan_6.DragDrop, _txtPlan_5.DragDrop, _txtPlan_4.DragDrop, _txtPlan_3.DragDrop, _txtPlan_2.DragDrop, _txtPlan_1.DragDrop, _txtPlan_0.DragDrop

        Dim txt As System.Windows.Forms.TextBox
        Dim SourceText As String

        ' Every handled control is a TextBox, so the cast holds for each event wired here.
        txt = CType(sender, System.Windows.Forms.TextBox)

        If e.Data.GetDataPresent(GetType(String)) Then

            'Skaffa källans text
            SourceText = CType(e.Data.GetData(GetType(String)), String)

            ' DragOver only ever sets Move or None, so in practice this branch runs for Move
            ' drops.
            If e.Effect = DragDropEffects.Copy Or e.Effect = DragDropEffects.Move Then

                ' Trim drops the joining space when the box was empty. For example, "A" plus "B"
                ' gives "A B", and an empty box plus "B" gives "B".
                txt.Text = Trim(txt.Text & " " & SourceText)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clearing the drag box on release means a later mouse move with the button up can't start a
    ''' drag from a stale press.
    ''' </summary>
    Private Sub List1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles List1.MouseUp
        dragBoxFromMouseDown = Rectangle.Empty
    End Sub

    ''' <summary>
    ''' Starts a drag of the item under the pointer once the left button is held and the pointer has
    ''' left the drag box recorded for the press.
    ''' </summary>
    Private Sub List1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles List1.MouseMove

        ' Proceed only if the left button is pressed.
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left Then Exit Sub

        ' If the user has clicked and is moving the mouse outside the drag box,
        ' consider beginning a drag-and-drop operation.
        If dragBoxFromMouseDown <> Rectangle.Empty And Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then

            ' Remember the screen offset of the working area.
            screenOffset = SystemInformation.WorkingArea.Location

            ' Start the drag.
            Dim dropEffect As Windows.Forms.DragDropEffects = Windows.Forms.DragDropEffects.Link Or Windows.Forms.DragDropEffects.Move Or Windows.Forms.DragDropEffects.Copy Or Windows.Forms.DragDropEffects.Scroll

            ' DoDragDrop blocks until the drop finishes and returns the effect the target chose.
            ' Only a Move removes the item, so a cancelled drag or a refused drop leaves List1
            ' unchanged.
            If List1.DoDragDrop(List1.Items(indexOfItemUnderMouseToDrag).ToString(), dropEffect) = DragDropEffects.Move Then
                List1.Items.RemoveAt(indexOfItemUnderMouseToDrag)
                ' Make the next item selected.
                If indexOfItemUnderMouseToDrag > 0 Then
                    ' Selects the item just above the removed one. Removing index 3 selects index
                    ' 2, and removing index 0 selects the new first item if one remains.
                    List1.SelectedIndex() = indexOfItemUnderMouseToDrag - 1
                Else
                    ' Select the first item in the list, if it exists.
                    If List1.Items.Count > 0 Then List1.SelectedIndex() = 0
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Called repeatedly during a drag started from List1, to decide whether it continues.
    ''' </summary>
    Private Sub List1_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles List1.QueryContinueDrag

        Dim lbox As System.Windows.Forms.ListBox
        lbox = CType(sender, System.Windows.Forms.ListBox)

        ' If there is no list box, simply exit this routine.
        If lbox Is Nothing Then Exit Sub

        ' Obtain the parent form to obtain the location.

        Dim f As System.Windows.Forms.Form

        ' DesktopBounds are measured from the working area's corner, so screenOffset is subtracted
        ' from the screen mouse position to compare like with like. With a 40 pixel bar above the
        ' working area, the offset is (0,40). A pointer at screen Y 45 then becomes 5, and against
        ' a form top of 10 that cancels the drag.
        f = lbox.FindForm()
        ' The drag operation gets canceled when the mouse travels outside
        ' the parent form.
        If Control.MousePosition.X - screenOffset.X < f.DesktopBounds.Left Or Control.MousePosition.X - screenOffset.X > f.DesktopBounds.Right Or Control.MousePosition.Y - screenOffset.Y < f.DesktopBounds.Top Or Control.MousePosition.Y - screenOffset.Y > f.DesktopBounds.Bottom Then
            'Cancel the drag-drop operation.
            e.Action = DragAction.Cancel


        End If

    End Sub

    ''' <summary>
    ''' Decides which drops the plan and treatment boxes accept. Only string data offered with Move
    ''' allowed gets an effect, so copy-only sources can't drop here.
    ''' </summary>
    Private Sub _txtPlan_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtTreatLJ.DragOver, _txtPlan_31.DragOver, _txtPlan_30.DragOver, _txtPlan_29.DragOver, _txtPlan_28.DragOver, _txtPlan_27.DragOver, _txtPlan_26.DragOver, _txtPlan_25.DragOver, _txtPlan_24.DragOver, _txtPlan_23.DragOver, _txtPlan_22.DragOver, _txtPlan_21.DragOver, _txtPlan_20.DragOver, _txtPlan_19.DragOver, _txtPlan_18.DragOver, _txtPlan_17.DragOver, _txtPlan_16.DragOver, txtTreatUJ.DragOver, _txtPlan_15.DragOver, _txtPlan_14.DragOver, _txtPlan_13.DragOver, _txtPlan_12.DragOver, _txtPlan_11.DragOver, _txtPlan_10.DragOver, _txtPlan_9.DragOver, _txtPlan_8.DragOver, _txtPlan_7.DragOver, _txtPlan_6.DragOver, _txtPlan_5.DragOver, _txtPlan_4.DragOver, _txtPlan_3.DragOver, _txtPlan_2.DragOver, _txtPlan_1.DragOver, _txtPlan_0.DragOver

        ' Setting None makes the drop refused, and the DragDrop handler is not called for it.
        If Not (e.Data.GetDataPresent(GetType(String))) Then
            e.Effect = DragDropEffects.None
            'text is present, enable the DragDrop event
        Else
            ' List1 offers Link, Move, Copy and Scroll, so this branch picks Move for its drags.
            ' That returned Move is what makes List1 delete the dragged item.
            If ((e.AllowedEffect And DragDropEffects.Move) = DragDropEffects.Move) Then
                e.Effect = DragDropEffects.Move
            Else
                ' A source that allows only Copy or Link is refused here, even when it carries
                ' text.
                e.Effect = DragDropEffects.None
            End If

        End If


    End Sub

End Class
