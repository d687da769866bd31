Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because this is Shared, there is one value for the whole process, not one per form. Dispose
    ''' below does not touch it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frm_TraumeD
    ''' <summary>
    ''' Also Shared, so it is one flag for all instances of this form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' An Integer field starts at 0 until a caller assigns it.
    ''' </summary>
    Public ID As Integer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. From the finalizer other managed
        ' objects may already be finalized, so they are left alone then.
        If Disposing Then
            ' components stays Nothing when the designer created no component that needs a
            ' container, so it must be checked first.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths so the base form always releases its own handles and child
        ' controls, including the controls declared above.
        MyBase.Dispose(Disposing)
    End Sub
End Class
