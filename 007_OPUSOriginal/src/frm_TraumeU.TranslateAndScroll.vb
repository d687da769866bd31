' Part of a form class. It fills the form's captions from localized string resources, runs a
' one-time startup step from a timer tick, and pages through stored data with a scroll bar. Paging
' relies on OldSide holding the page on screen, so that page's fields are saved before the new
' page is recorded and shown.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic.Compatibility
Partial Friend Class frm_TraumeU
	Inherits UI.General.frmBase

    Private Sub translate()
        ' A missing resource or control skips only that caption, and the remaining assignments
        ' still run.
        On Error Resume Next

        Me.Text = LoadResString(5781)
        cmdPrint.Text = LoadResString(6)
        cmdClose.Text = LoadResString(2)
        cmdOK.Text = LoadResString(3)
        chkYrkesSkade.Text = LoadResString(5782)
        Label3.Text = LoadResString(5780)
        Label2.Text = LoadResString(5784)
        Label1.Text = LoadResString(5783)
        ' The page label starts at page 1, in the same format that SideScroll_Scroll writes later.
        lblSideNr.Text = LoadResString(27) & " " & "1"
        lblRontgen(1).Text = LoadResString(5749)
        lblUndersok(1).Text = LoadResString(5743)
        lblFarge(1).Text = LoadResString(5748)
        lblPerkusjon(1).Text = LoadResString(5747)
        lblSublukasjon(1).Text = LoadResString(5746)
        lblLukasjon(1).Text = LoadResString(5745)
        lblTann(1).Text = LoadResString(5744)
        lblSensibilitet(1).Text = LoadResString(5742)

        lblRontgen(0).Text = LoadResString(5749)
        lblUndersok(0).Text = LoadResString(5743)
        lblFarge(0).Text = LoadResString(5748)
        lblPerkusjon(0).Text = LoadResString(5747)
        lblSublukasjon(0).Text = LoadResString(5746)
        lblLukasjon(0).Text = LoadResString(5745)
        lblTann(0).Text = LoadResString(5744)
        lblSensibilitet(0).Text = LoadResString(5742)
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If Timer1.Enabled Then
            SettStart()
            ' SettStart runs once for each time the timer is enabled.
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub SideScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SideScroll.Scroll
        Dim tmp As Short
        Try
            If Loaded Then
                ' This must come before OldSide is overwritten, or the left page's fields would be
                ' stored under the new page number.
                PutArray(OldSide)

                lblSideNr.Text = LoadResString(27) & " " & SideScroll.Value
                OldSide = SideScroll.Value
                BlankFelter()
                ' The scroll value is kept in tmp and written back after ShowArray, so the scroll
                ' position holds even if ShowArray changes it.
                tmp = SideScroll.Value

                ShowArray(tmp)
                SideScroll.Value = tmp
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
