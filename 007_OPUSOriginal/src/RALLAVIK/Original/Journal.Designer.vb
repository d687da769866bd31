Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Partial Class Journal
    Inherits RALLAVIK.UI.General.frmBase

    Friend WithEvents mnuGetDoctorCert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintDoctorCert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetNAV0807 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintNAV0807 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSEFHPStatusHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVisKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtBehEval As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtRegSkjema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbonnement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVisHistorik As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTraumeskjema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintAll As System.Windows.Forms.MenuItem
    Friend WithEvents mJrGridSpes As System.Windows.Forms.ContextMenu
    Friend WithEvents mSlettSpes As System.Windows.Forms.MenuItem
    Friend WithEvents mSpesFakt As System.Windows.Forms.MenuItem
    Friend WithEvents mSpesUfakt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetTVRInclude As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetTVRExclude As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCTakt As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOpenCTakt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenPatient As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenNewCase As System.Windows.Forms.MenuItem
    Friend WithEvents mPlanlagtUtskr As System.Windows.Forms.ContextMenu
    Friend WithEvents mPlanlagtJrUtskr As System.Windows.Forms.MenuItem
    Friend WithEvents KostnadsoverslagM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequestTVR2008 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequestSTBTVR2008 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExecuteOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemittanceHalsonet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemittanceResponse As System.Windows.Forms.MenuItem
End Class
End Namespace
