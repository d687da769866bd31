Option Strict Off
Option Explicit On

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase


    Private Sub SettTimepriser()

    End Sub



    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKSFU.TextChanged

    End Sub

    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged

    End Sub


    Private Sub ControlSettings(ByRef bEnabled As Boolean)
        lMin.Visible = bEnabled
        txtMin.Visible = bEnabled
    End Sub

    ''' <summary>
    ''' The quantity is shown only when the rate code uses it and price type 0 is not checked.
    ''' Showing it hides the hourly-rate controls.
    ''' </summary>
    Private Sub ShowNoOf()
        Dim bShowNoOf As Boolean
        If (RateUsesNoOf(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("kode").Value)))) Then
            bShowNoOf = True
        End If
        If optPriceType(0).Checked = True Then
            bShowNoOf = False
        End If
        If (bShowNoOf = True) Then
            lblAntall.Visible = True
            cboAntall.Visible = True
            optPriceType(0).Visible = False
            lTimetakst.Visible = False
            lblPriceType(0).Visible = False
            lMin.Visible = False
            txtMin.Visible = False
        Else
            lblAntall.Visible = False
            cboAntall.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This applies only when OpusLang is 1. Price type 0 always hides the tooth-technique fields.
    ''' </summary>
    Private Sub ShowToothTechnique()
        ShowNoOf()
        Dim tstKode As Double
        Select Case OpusLang
            Case 1
                tstKode = DataKonv.IkkeNullTall(objJr.rs.Fields("kode"))
                If Not tstKode = 25500 AndAlso Not tstKode = 25500 AndAlso Not tstKode = 27500 Then
                    lblTandTeknik.Visible = True
                    txtTandTeknik.Visible = True
                End If
                If optPriceType(0).Checked Then
                    lblTandTeknik.Visible = False
                    txtTandTeknik.Visible = False
                End If
        End Select
    End Sub

End Class
