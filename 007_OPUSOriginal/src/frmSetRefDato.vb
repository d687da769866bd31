''' <summary>
''' Asks for a reference date that may be left empty, limited to a fixed earliest date up to today.
''' The constructor sets today's date and then clears it, while _loading stops ValueChanged from
''' touching OK during that setup. After that, OK is enabled only while a date is chosen, and Escape
''' closes the form.
''' </summary>
Public Class frmSetRefDato
    Private _loading As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cmdOk.BackColor = Color.Transparent

        dtpNullable.Value = Date.Now.Date
        dtpNullable.Value = Nothing
        dtpNullable.MaxDate = Date.Now.Date
        dtpNullable.MinDate = New Date(1968, 3, 30).Date

        _loading = False
    End Sub

    Private Sub frmSetRefDato_Load(sender As Object, e As EventArgs) Handles Me.Load
        Translate()
    End Sub

    Public Overrides Sub Translate()
        Me.Text = ProjectResources.Journal_mnuMottattHenvisningAddDate
        cmdOk.Text = "OK"
    End Sub

    Private Sub frmSetRefDato_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub dtpNullable_ValueChanged(sender As Object, e As EventArgs) Handles dtpNullable.ValueChanged
        If Not _loading Then
            cmdOk.Enabled = (dtpNullable.Value <> Nothing)
        End If
    End Sub
End Class
