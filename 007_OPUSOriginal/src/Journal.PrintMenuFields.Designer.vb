Partial Class Journal
    Inherits OPUS.UI.General.frmBase

    Friend WithEvents mUtskrift As System.Windows.Forms.MenuItem
    Friend WithEvents mUtskriftSpes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintRegular As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintSSN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintSpec As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintSpecRegular As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintSpecSSN As System.Windows.Forms.MenuItem
    Friend WithEvents mUtskriftKortbet As System.Windows.Forms.MenuItem
    Friend WithEvents mUtskriftKortbetBeggeEks As MenuItem
    Friend WithEvents mUtskriftKortbetKundeEks As MenuItem
    Friend WithEvents mUtskriftKortbetKlinikkEks As MenuItem
    Friend WithEvents mUtskriftSpesKortBet As System.Windows.Forms.MenuItem
    Friend WithEvents mUtskriftSpesKortBetBeggeEks As MenuItem
    Friend WithEvents mUtskriftSpesKortBetKundeEks As MenuItem
    Friend WithEvents mUtskriftSpesKortBetKlinikkEks As MenuItem
    Friend WithEvents mJrEndoJuster As System.Windows.Forms.MenuItem
    Friend WithEvents mPerioReg As System.Windows.Forms.MenuItem
    Friend WithEvents mDeletePartInvoice As System.Windows.Forms.MenuItem
    Friend WithEvents mBetOpp As System.Windows.Forms.MenuItem
    Friend WithEvents mEndreBeh As System.Windows.Forms.MenuItem
    Friend WithEvents mKostOverslag As System.Windows.Forms.MenuItem
    Friend WithEvents mEndoReg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFlyttHenvisning As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenEpi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMottattGenEpi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMottattHenvisning As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMottattHenvisningAddDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintReminder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetSurgeryEpicrisis As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetPreRequestCTakt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetPreRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenApplication As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintPreRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefSkjema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFKassen As System.Windows.Forms.MenuItem
End Class
