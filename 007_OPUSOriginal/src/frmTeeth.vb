''' <summary>
''' Keeps this window topmost while it is open and tells the linked periodontal form about changes.
''' When the window is restored to normal size, it asks that form to rebuild its tooth-depth view.
''' When it closes, it clears that form's open flag, drops the topmost setting and unchecks its
''' tooth-depth toggle. If frmPeriodontal is unset, the resize and close steps do nothing.
''' </summary>
Friend Class frmTeeth
	
    Public frmPeriodontal As frmPeriodontal           'Form for passing over

    Private Sub frmTeeth_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim hwnd As Integer

        hwnd = Me.Handle.ToInt32
        FormOnTop(hwnd, True)

    End Sub

  
    Private Sub frmTeeth_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If Not IsNothing(frmPeriodontal) Then
                frmPeriodontal.CreateToothDeep()
            End If

        End If

    End Sub

 
    Private Sub frmTeeth_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim hwnd As Integer

        If Not IsNothing(frmPeriodontal) Then

            frmPeriodontal.bFrmTeeth = False

            hwnd = Me.Handle.ToInt32
            FormOnTop(hwnd, False)

            frmPeriodontal.tsToothDeep.Checked = False

        End If

    End Sub

End Class
