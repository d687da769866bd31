Option Explicit On

Imports OPUS.BusinessLogic
Imports OPUS.Kassa
Imports OPUS.Main
Imports OPUS.UI.Components
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    Private WithEvents StudentButton As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistDiagnose As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistPlanned As System.Windows.Forms.ToolStripButton
    Private WithEvents btnPsychologistCompleted As System.Windows.Forms.ToolStripButton
    Private WithEvents mtFilterButton As System.Windows.Forms.ToolStripButton









    Private Function GetZOrder(ByVal windowHandle As IntPtr) As Integer
        Dim z As Integer = 0
        Dim h As IntPtr = windowHandle
        Do
            ' Walks toward the top of the z-order. The final step, which returns zero, is counted
            ' too, so the topmost window gets 1 and higher numbers lie further back.
            h = GetWindow(h, 3) ' GW_HWNDPREV
            z += 1
        Loop Until (h = IntPtr.Zero)


        Return z
    End Function

    Public Function IsCompletelyObscured(form As Form, ByVal mdiFormCollection() As Form) As Boolean
        ' With fewer than two forms, nothing can cover this one.
        If (mdiFormCollection.Length < 2) Then
            Return False
        End If

        Using g As Graphics = form.CreateGraphics()
            Using boundsRegion As New Region(New Rectangle(form.Location, form.Size))
                Dim formZOrder As Integer = GetZOrder(form.Handle)
                Dim overlapCount As Integer

                'Iterate through each form and exclude its size from the bounds region if it resides above the target form.
                For j As Integer = 0 To mdiFormCollection.Length - 1
                    If form.Handle <> mdiFormCollection(j).Handle Then
                        ' A smaller count means the other form lies above this one. Only forms
                        ' above are cut out of the region.
                        If formZOrder > GetZOrder(mdiFormCollection(j).Handle) Then
                            overlapCount += 1
                            ' Location and Size are compared in the parent's client coordinates.
                            ' Forms are only cut out as full rectangles.
                            boundsRegion.Exclude(New Rectangle(mdiFormCollection(j).Location, mdiFormCollection(j).Size))
                        End If
                    End If
                Next j

                'Only return true (completely obscured) if the bounds region is empty AND there was at least one form that resides above the target form
                Return (overlapCount > 0) AndAlso boundsRegion.IsEmpty(g)
            End Using
        End Using
    End Function

End Class
