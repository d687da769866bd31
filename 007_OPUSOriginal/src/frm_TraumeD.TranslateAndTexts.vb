' Fills the form's captions from numbered resource strings and lets the user pick stock texts for
' six dTekst boxes. Each of the six _cmddTekst handlers opens a frm_KjOrtTekster dialog modally
' with Kode 12101, then reads the shared kjoStr after the dialog closes. A non-empty kjoStr is
' added to that handler's own dTekst box and then reset to empty, so a later click does not reuse
' the same value. The handlers differ only in which dTekst index they write.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Sets each caption from a resource ID. Resource 9 is used for both Label3 and Label11, so
    ''' those two labels always show the same text.
    ''' </summary>
    Public Overrides Sub Translate()
        ' Because errors are resumed, a failing lookup or control leaves that caption unchanged,
        ' and the remaining assignments still run.
        On Error Resume Next
        Me.Text = LoadResString(5741)
        Me.cmdPrint.Text = LoadResString(6)
        Me.cmdClose.Text = LoadResString(2)
        Me.cmdOK.Text = LoadResString(3)
        Me.Label21.Text = LoadResString(5742)
        Me.Label4.Text = LoadResString(5743)
        Me.Label16.Text = LoadResString(5744)
        Me.Label17.Text = LoadResString(5745)
        Me.Label18.Text = LoadResString(5746)
        Me.Label19.Text = LoadResString(5747)
        Me.Label20.Text = LoadResString(5748)
        Me.Frame9.Text = LoadResString(5749)
        Me.Frame3.Text = LoadResString(5750)
        Me.Frame1.Text = LoadResString(5751)
        Me.Label2.Text = LoadResString(5752)
        Me.Label1.Text = LoadResString(5753)
        Me.Frame2.Text = LoadResString(5754)
        Me.Label9.Text = LoadResString(5755)
        Me.Label8.Text = LoadResString(5756)
        Me.Label7.Text = LoadResString(78)
        Me.Label3.Text = LoadResString(9)
        Me.Frame11.Text = LoadResString(5757)
        Me.Frame5.Text = LoadResString(5758)
        Me.Label11.Text = LoadResString(9)
        Me.Frame7.Text = LoadResString(5759)
        Me.Label14.Text = LoadResString(5760)
        Me.Label13.Text = LoadResString(5761)
        Me.Frame12.Text = LoadResString(5762)
        Me.Frame4.Text = LoadResString(5763)
        Me.Label15.Text = LoadResString(5764)
        Me.Label10.Text = LoadResString(5765)
        Me.Frame8.Text = LoadResString(5766)
        Me.Frame14.Text = LoadResString(5767)
        Me.Frame13.Text = LoadResString(5768)
        Me.Label6.Text = LoadResString(5769)
        Me.Label5.Text = LoadResString(5770)
    End Sub
#End Region
    ''' <summary>
    ''' Writes into dTekst(0). The handlers below repeat this logic for indexes 1 to 5.
    ''' </summary>
    Private Sub _cmddTekst_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_0.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        ' ShowDialog blocks until the dialog closes, so kjoStr is checked only after the user is
        ' done with it.
        frmTekst.ShowDialog()
        ' Len gives 0 for both an empty string and Nothing, so either case leaves the box
        ' untouched.
        If Len(kjoStr) > 0 Then
            ' An empty box takes the text as is, which avoids a leading blank line.
            If dTekst(0).Text = "" Then
                dTekst(0).Text = kjoStr
            Else
                ' Appends the text on a new line. For example, an existing "A" plus a kjoStr of
                ' "B" becomes "A", a newline, then "B".
                dTekst(0).Text = dTekst(0).Text & vbNewLine & kjoStr
            End If
            ' Clearing kjoStr keeps the same text from being appended again by the next handler
            ' that checks it.
            kjoStr = ""
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the index 0 handler, writing into dTekst(1).
    ''' </summary>
    Private Sub _cmddTekst_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_1.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        frmTekst.ShowDialog()
        If Len(kjoStr) > 0 Then
            If dTekst(1).Text = "" Then
                dTekst(1).Text = kjoStr
            Else
                dTekst(1).Text = dTekst(1).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    ''' <summary>
    ''' Same steps, writing into dTekst(2).
    ''' </summary>
    Private Sub _cmddTekst_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_2.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        frmTekst.ShowDialog()
        If Len(kjoStr) > 0 Then
            If dTekst(2).Text = "" Then
                dTekst(2).Text = kjoStr
            Else
                dTekst(2).Text = dTekst(2).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    ''' <summary>
    ''' Same steps, writing into dTekst(3).
    ''' </summary>
    Private Sub _cmddTekst_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_3.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        frmTekst.ShowDialog()
        If Len(kjoStr) > 0 Then
            If dTekst(3).Text = "" Then
                dTekst(3).Text = kjoStr
            Else
                dTekst(3).Text = dTekst(3).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    ''' <summary>
    ''' Same steps, writing into dTekst(4).
    ''' </summary>
    Private Sub _cmddTekst_4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_4.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        frmTekst.ShowDialog()
        If Len(kjoStr) > 0 Then
            If dTekst(4).Text = "" Then
                dTekst(4).Text = kjoStr
            Else
                dTekst(4).Text = dTekst(4).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
    ''' <summary>
    ''' Same steps, writing into dTekst(5), the last box.
    ''' </summary>
    Private Sub _cmddTekst_5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmddTekst_5.Click
        On Error Resume Next
        Dim frmTekst As New frm_KjOrtTekster
        frmTekst.Kode = 12101
        frmTekst.ShowDialog()
        If Len(kjoStr) > 0 Then
            If dTekst(5).Text = "" Then
                dTekst(5).Text = kjoStr
            Else
                dTekst(5).Text = dTekst(5).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub
End Class
