' Members moved unchanged back out of the left-out Service.Forms.vb: the screens they open build now (InngGiro2, Reseptutskrift).
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service
    Function GetPrescriptionForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetPrescriptionForm
        Try
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then
                Return New Reseptutskrift
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The terminal is stored in the shared objPayTerminal before the form is built, so it is in
    ''' place before the form exists. The Elderix values are handed over unchanged.
    ''' </summary>
    Function GetPaymentForm(ByRef oPT As BusinessLogic.Entities.PayTerminal, _
                     ByVal elderixFunction As String, _
                     ByVal v8Ids As Generic.List(Of Integer), _
                     ByVal elderixParameter As String) As Form Implements BusinessLogic.Interfaces.IClassicService.GetPaymentForm
        Try
            objPayTerminal = oPT
            Return New InngGiro2 With {.ElderixFunction = elderixFunction, .ElderixIds = v8Ids, .ElderixParameter = elderixParameter}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

End Class
