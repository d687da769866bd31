Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Kassa
Imports Xunit

' The account maintenance of the day-book (frmRegistervård): the account number takes digits only.
Public Class RegistervardEventsTests

    <Fact>
    Public Sub A_letter_in_the_account_number_is_refused()
        Dim shown As New List(Of String)
        Using frm As New frmRegistervård
            Dim letter As New KeyPressEventArgs("a"c)
            Using closer As New Timer With {.Interval = 300}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                If text IsNot Nothing Then
                                                    shown.Add(CStr(text.GetValue(f)))
                                                    f.Close()
                                                End If
                                            Next
                                        End Sub
                closer.Start()
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtKontoNr, New Object() {letter})
            End Using
            Assert.True(letter.Handled)
            Assert.Equal({"Endast siffror tillåtna."}, shown)
        End Using
    End Sub

End Class
