' Dialog form that loads its captions from resources when built, copies the checkbox state into a
' Friend flag for callers to read, and reports OK through DialogResult.
Option Strict Off
Option Explicit On
Public Class frmMottKjeveorto

    ''' <summary>
    ''' Only the checkbox handler sets this flag, so callers should read it after the dialog closes.
    ''' </summary>
    Friend addFilesToKjeveortopediskAvtale As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Translate()

    End Sub


    Private Sub OKPB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKPB.Click

        ' DialogResult lets a ShowDialog caller tell OK apart from other ways of closing.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cboAddFielsToKjeveortopediskAvtale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAddFielsToKjeveortopediskAvtale.CheckedChanged

        If Me.cboAddFielsToKjeveortopediskAvtale.Checked = True Then
            addFilesToKjeveortopediskAvtale = True
        Else
            addFilesToKjeveortopediskAvtale = False

        End If

    End Sub

    Sub Translate()
        Try

            Me.Text = UpgradeSupport.LoadResString("frmMottKjeveorto_Text")

            Me.AvbrytPB.Text = UpgradeSupport.LoadResString(2) 'Avbryt
            Me.OKPB.Text = UpgradeSupport.LoadResString(3) 'OK
            Me.cboAddFielsToKjeveortopediskAvtale.Text = ProjectResources.frmMottaHenvisning_btnAddFiles

        Catch ex As Exception
            ' A failed lookup is only traced, so that caption and the ones after it keep their
            ' designer text.
            Trace.WriteLine("Error: " & ex.Message)
        End Try
    End Sub


End Class
