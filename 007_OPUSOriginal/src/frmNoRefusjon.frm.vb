Option Strict Off
Option Explicit On

Imports StorForms
Imports syFField
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic.Service.RuleEngine

Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
	
	
	Private bSettPriser As Boolean

	
	

    Private Sub SettDeb()
        ' Blank or zero amount, or non-numeric minutes, clears the rate.
        If Val(tBel.Text) <> 0 And IsNumeric(txtMin.Text) Then

            ' Hourly rate is amount times 60 over minutes, rounded to a whole number, e.g. 450 for
            ' 30 minutes gives 450 * 60 / 30 = 900.
            lblPriceType(0).Text = VB6.Format(Val(tBel.Text) * 60 / Val(txtMin.Text), "####0")

        Else
            lblPriceType(0).Text = ""
        End If
    End Sub
End Class
