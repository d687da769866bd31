' c1TextBoxControllerInit: BetAvt's load hands it the payment
' plan window once its boxes are filled: the window's text boxes select their whole text when they get the focus, as the
' module's selText does for a box and the fee dialogs do on activation (PurrEnkeltGebyr), so a typed amount replaces it.
Partial Module modControl
    Public Sub c1TextBoxControllerInit(ByVal frm As Control)
        For Each c As Control In frm.Controls
            If TypeOf c Is TextBox Then
                AddHandler c.Enter, Sub(sender As Object, e As EventArgs) selText(CType(sender, TextBox))
            ElseIf c.HasChildren Then
                c1TextBoxControllerInit(c)
            End If
        Next
    End Sub
End Module
