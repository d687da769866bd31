Partial Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    Friend WithEvents lblInsuranceStartValue1 As OPUS.UI.General.OpusLabel
End Class
