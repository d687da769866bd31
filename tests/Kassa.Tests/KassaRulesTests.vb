Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports OPUS.Kassa
Imports Xunit

''' <summary>
''' Rules of the cash day-book (039) that need no database: amounts as the day-book reads and writes them, and the
''' cash count of the reconciliation (frmAvstämning).
''' </summary>
Public Class KassaRulesTests

    <Fact>
    Public Sub Amounts_are_read_with_a_decimal_comma()
        ' Only the first comma becomes the decimal point; Val stops at the second.
        Assert.Equal(12.5, Evlevan.KrÖre("12,50"))
        Assert.Equal(1.234, Evlevan.KrÖre("1,234,5"))
        Assert.Equal(0.0, Evlevan.KrÖre(""))
    End Sub

    <Fact>
    Public Sub Imported_amounts_are_written_with_a_decimal_point()
        Assert.Equal("1234.50", gamount("1234,50"))
        Assert.Equal("", Evlevan.fgsIsNull(DBNull.Value))
        Assert.Equal("Kassa", Evlevan.fgsIsNull(" Kassa "))
    End Sub

    <Fact>
    Public Sub Counted_cash_gives_the_difference_and_the_outgoing_balance()
        Dim culture = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sv-SE")
        Try
            Using frm As New frmAvstämning
                frm.txtBehållning.Text = "1250"
                frm.txtInbetCentralt.Text = "200"
                ' The form reacts to entries once its values are loaded (frmAvstämning_Load reads them from the database).
                GetType(frmAvstämning).GetField("Loaded", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, True)

                frm.txtOpptaltKasse.Text = "1200"

                Assert.Equal("-50,00", frm.txtDifferens.Text)
                Assert.Equal("1000,00", frm.txtUtgåendeSaldo.Text)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub The_day_book_loads_its_grid_and_buttons_then_creates_its_account_plan_at_the_server()
        ' frmMain_Load as the day-book's start (Evlevan.Main) shows it, for a Norwegian business: the grid and buttons
        ' are set up, then the account plan of the active business is created, where the run ends (no login).
        gsKund = "NO"
        Dim ex As Exception = Nothing
        Dim handler As System.Threading.ThreadExceptionEventHandler = Sub(sender, e) ex = e.Exception
        AddHandler System.Windows.Forms.Application.ThreadException, handler
        Using frm As New frmMain
            Try
                frm.Show()
            Catch shown As Exception
                ex = shown
            Finally
                RemoveHandler System.Windows.Forms.Application.ThreadException, handler
            End Try

            Assert.Equal("You are not logged in.", ex.Message)
            Assert.True(frm.dgvJournal.AutoGenerateColumns)
            Assert.True(frm.dgvJournal.ReadOnly)
            Assert.Equal(LoadResString(72), frm.ChkBtnBuy.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Cancelling_the_empty_till_question_leaves_the_reconciliation_savable()
        ' Norway, nothing counted: saving asks whether to reconcile an empty till; Cancel goes back to the count.
        gsKund = "NO"
        Dim shown As New List(Of String)
        Using frm As New frmAvstämning
            frm.txtOpptaltKasse.Text = "0"
            Using closer = MessageBoxCloser(shown)
                GetType(System.Windows.Forms.Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.cmdSparaSkriv, New Object() {EventArgs.Empty})
            End Using
            Assert.Equal({LoadResString("Avstämning_Message_AggregateCash")}, shown)
            Assert.True(frm.cmdSparaSkriv.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub A_purchase_list_that_cannot_be_read_shows_the_error_and_the_day_book_goes_on()
        ' No server: the purchase query cannot open, so the load ends in its error message.
        Dim shown As New List(Of String)
        Using frm As New frmMain
            Using closer = MessageBoxCloser(shown)
                frm.ChkBtnBuy.Checked = True
            End Using
            Assert.Single(shown)
            Assert.False(frm.ProgressBar1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub A_booking_whose_connection_cannot_open_shows_the_error_and_is_not_saved()
        ' No server: the booking's own connection cannot open, so no transaction was begun to roll back.
        Dim opus = ConnOpus
        ConnOpus = New ADODB.Connection With {.ConnectionString = "Provider=SQLOLEDB;Data Source=127.0.0.1,1;Initial Catalog=OPUS;User ID=opus;Password=a;Connect Timeout=1"}
        Dim shown As New List(Of String)
        Try
            Using closer = MessageBoxCloser(shown)
                Assert.False(LagreChange("Växel", "100"))
            End Using
        Finally
            ConnOpus = opus
        End Try
        Assert.Single(shown)
    End Sub

    ' Closes each message box that a step shows, keeping its text.
    Private Shared Function MessageBoxCloser(ByVal shown As List(Of String)) As System.Windows.Forms.Timer
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToArray()
                                        Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        If text IsNot Nothing Then
                                            shown.Add(CStr(text.GetValue(f)))
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

End Class
