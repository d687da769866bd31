' Dialog for editing a technician's share of an amount, limited to values from zero up to the full
' amount. The first OK click only hides the notice, or cancels when the row was already corrected.
' Later clicks validate the entered value, store it in TechnicianAmout and close with OK, so
' callers read that property after an OK result.
Imports OPUS.UI.General

Public Class frmChangeTechnicianAmount

    Private _technicianAmout As Single
    Private _fullAmount As Single
    ''' <summary>
    ''' True until the first OK click dismisses the notice; this gives OK its two steps.
    ''' </summary>
    Private _showUserMessage As Boolean
    Private _rowAlreadyCorrected As Boolean

    Public ReadOnly Property TechnicianAmout() As Single
        Get
            Return _technicianAmout
        End Get
    End Property

    Public ReadOnly Property FullAmount() As Single
        Get
            Return _fullAmount
        End Get
    End Property

    ''' <summary>
    ''' Both amounts are shown, but only the technician amount is read back; the full amount serves
    ''' as the upper limit.
    ''' </summary>
    Public Sub New(ByVal technicianAmout As Single, ByVal fullAmount As Single, ByVal rowAlreadyCorrected As Boolean)

        InitializeComponent()

        _technicianAmout = technicianAmout
        _fullAmount = fullAmount
        _rowAlreadyCorrected = rowAlreadyCorrected
        _showUserMessage = True

        txtTechnicianAmount.Text = _technicianAmout.ToString()
        txtFullAmount.Text = _fullAmount.ToString()

        Translate()

        StartPosition = FormStartPosition.CenterParent

    End Sub

    Private Sub Translate()

        Text = ProjectResources.frmChangeTechnicianAmount_Label

        ' For a corrected row the notice says no further change is possible, and OK will cancel.
        If _rowAlreadyCorrected Then
            txtUserMessage.ForeColor = System.Drawing.Color.Black
            txtUserMessage.Text = ProjectResources.frmChangeTechnicianAmount_RepeatedChangeNotPossible
        Else
            txtUserMessage.Text = ProjectResources.frmChangeTechnicianAmount_PaymentNotification
        End If
        
        lblTechnicianAmount.Text = ProjectResources.str3180
        lblFullAmount.Text = ProjectResources.str19
        btnOk.Text = ProjectResources.str1012
        btnCancel.Text = ProjectResources.str1013

    End Sub

    Private Sub txtTechnicianAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTechnicianAmount.TextChanged

        ' An empty box becomes "0" with that digit selected, so typing replaces it and the field
        ' never stays empty.
        If Trim(txtTechnicianAmount.Text) = "" Then
            txtTechnicianAmount.Text = "0"
            txtTechnicianAmount.SelectionStart = 0
            txtTechnicianAmount.SelectionLength = 1
        End If


    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If _showUserMessage Then
            If _rowAlreadyCorrected Then
                ' Already corrected rows never reach validation; the dialog closes with Cancel.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            Else
                txtUserMessage.Visible = False
                _showUserMessage = False
            End If
        Else
            Dim technicianAmout As Single
            ' Zero up to the full amount is accepted, both ends included: with a full amount of
            ' 100, "100" passes while "100.5" or "-1" shows the input error. Parsing follows the
            ' current culture.
            If Single.TryParse(txtTechnicianAmount.Text, technicianAmout) AndAlso (technicianAmout <= _fullAmount) AndAlso (technicianAmout >= 0) Then
                _technicianAmout = technicianAmout
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                UserMessage.ShowInformation(Me, ProjectResources.frmChangeTechnicianAmount_InputError)
            End If
        End If
        

    End Sub

End Class
