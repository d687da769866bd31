' Runs the unit-price box's Leave handling by reflection under Swedish culture and checks the
' rewritten amount.
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports OPUS.Kassa
Imports Xunit

' The registration window of the day-book (frmRegistrera): leaving the purchase's unit price writes it as an amount.
Public Class RegistreraEventsTests

    <Fact>
    Public Sub Leaving_the_unit_price_formats_it_as_an_amount()
        Dim culture = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sv-SE")
        Try
            Using frm As New frmRegistrera
                frm.txtAprisInköp.Text = "1234,5"
                ' OnLeave is protected, so reflection invokes it to run the Leave handlers without
                ' moving focus.
                GetType(System.Windows.Forms.Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtAprisInköp, New Object() {EventArgs.Empty})
                ' Under sv-SE the comma is the decimal mark, so 1234,5 comes back grouped with two
                ' decimals.
                Assert.Equal("1 234,50", Trim(frm.txtAprisInköp.Text))
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
