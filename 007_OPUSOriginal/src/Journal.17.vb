Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Delegates
Imports OPUS.BusinessLogic.Enums
Imports OPUS.Data.Main
Imports OPUS.General
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.UI
Imports OPUS.UI.Components
Imports OPUS.UI.General

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region " Variables "
#End Region

    Private WithEvents PlannedButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' When okode matches neither rule, or the marked kinds do not fit, the marked surfaces are
    ''' left unchanged.
    ''' </summary>
    Private Sub MarkRootOrSurface(ByVal okode As Integer)
        Dim b_IsRootMarked As Boolean = False
        Dim b_IsSurfaceMarked As Boolean = False
        Dim b_IsTreatmentMarked As Boolean = False
        Dim markedCollection As SurfaceCollection2 = JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection

        'Get which teeth type has been marked
        If markedCollection.Count > 0 Then
            For Each surface As ToothSurface In markedCollection
                'Check if root is marked
                If surface.SurfaceType > 1024 And surface.SurfaceType < 16384 Then
                    b_IsSurfaceMarked = True
                ElseIf surface.SurfaceType >= 16384 Then
                    b_IsTreatmentMarked = True
                ElseIf surface.SurfaceType < 1024 Then
                    b_IsRootMarked = True
                End If

                'If Tann, set the entire tooth
                If (okode = 29400 Or okode = 28300) And b_IsRootMarked Then
                    For Each marked As ToothSurface In JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection
                        marked.SurfaceType = CType(245760, SurfaceTypes)
                    Next
                    Return
                End If

                'If treatment, set the entire surface
                If (okode = 26300 Or okode = 26600 Or okode = 26400) And (b_IsSurfaceMarked Or b_IsTreatmentMarked) Then
                    For Each marked As ToothSurface In JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection
                        marked.SurfaceType = CType(1023, SurfaceTypes)
                    Next
                    Return
                End If
            Next
        End If
    End Sub


    Private Sub DeleteFileItems()
        ' The FileItem rows go first because their subquery reads the link table. Removing the
        ' link rows first would leave the FileItem rows with nothing to match. Both statements are
        ' sent in one call.
        Dim strSQL As String = "DELETE FROM FileItem WHERE FileItemGuid IN " _
                               & "(SELECT FileGuid FROM lnkDentalRecordFileItem WHERE Journal_ID = " & objJr.rs.Fields("ID").Value & "); " _
                               & "DELETE FROM lnkDentalRecordFileItem WHERE Journal_ID = " & objJr.rs.Fields("ID").Value & ";"
        sqlExecute(strSQL, 0, True)
    End Sub



    ''' <summary>
    ''' The drop-down only ever widens to fit the widest item; it never shrinks below its current
    ''' width. Every item must be a VB6 ListBoxItem or the cast fails.
    ''' </summary>
    Private Sub FindWidthForDropDown(ByVal comboBox As ComboBox)
        Dim g As Graphics = comboBox.CreateGraphics()
        Dim dropdownWidth As Integer = comboBox.DropDownWidth
        Dim itemWidth As Integer
        Dim itemText As String

        For i As Integer = 0 To comboBox.Items.Count - 1
            itemText = CType(comboBox.Items.Item(i), Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemString
            ' The Single width from MeasureString is rounded to an Integer.
            itemWidth = g.MeasureString(itemText, comboBox.Font).Width

            If itemWidth > dropdownWidth Then
                dropdownWidth = itemWidth
            End If
        Next

        comboBox.DropDownWidth = dropdownWidth
        g.Dispose()
    End Sub




    Private Sub StatusColorRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorRed.Click
        SetColor(eColor.Red)
    End Sub

    Private Sub StatusColorGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorGreen.Click
        SetColor(eColor.Green)
    End Sub

    Private Sub StatusColorBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorBlue.Click
        SetColor(eColor.Blue)
    End Sub

    Private Sub StatusColorNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusColorNone.Click
        SetColor(eColor.None)

    End Sub

    Private Sub SetColor(ByVal c As eColor)
        Dim i As Integer
        Dim id As Integer
        Dim liste As String = ""
        Dim nMarkerte As Boolean = False

        For i = 0 To DV.Rows.Count - 1
            If DV.Rows(i).Tag = True Then
                nMarkerte = True
                ' The marked IDs are joined as "12, 15, 20" for the IN clause. A non-numeric cell
                ' gives 0.
                id = Val(DV.Rows(i).Cells(JOURNAL1.SSCol.ID).Value)
                If Len(liste) = 0 Then
                    liste = id.ToString
                Else
                    liste = liste & ", " & id
                End If
            End If
        Next
        ' With nothing marked the update is skipped. An empty list would otherwise produce "IN()".
        If nMarkerte = False Then Exit Sub

        Select Case c
            Case eColor.Red
                ' The colours are stored as 1 for red, 2 for green and 3 for blue. None clears the
                ' column to NULL.
                sqlExecute("UPDATE Journal SET Color = 1 WHERE Journal.ID IN(" & liste & ")", 0, True)
            Case eColor.Green
                sqlExecute("UPDATE Journal SET Color = 2 WHERE Journal.ID IN(" & liste & ")", 0, True)
            Case eColor.Blue
                sqlExecute("UPDATE Journal SET Color = 3 WHERE Journal.ID IN(" & liste & ")", 0, True)
            Case eColor.None
                sqlExecute("UPDATE Journal SET Color = NULL WHERE Journal.ID IN(" & liste & ")", 0, True)
        End Select
    End Sub

    Private Sub mnuVisKjOrtBehAvtale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisKjOrtBehAvtale.Click
        ' The agreement is printed for the RefTBID of the current journal row, without split
        ' periods.
        Dim lngRefTBID As Long = objJr.rs.Fields("RefTBID").Value
        Dim blnSplittedPeriods As Boolean = False

        PrintBehAvtale(lngRefTBID, blnSplittedPeriods, "", "", True, False)
    End Sub

End Class
