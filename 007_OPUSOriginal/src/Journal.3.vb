Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Pasient
Imports OPUS.Main
Imports OPUS.Language.Resources.Journal
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Journal
  Inherits OPUS.UI.General.frmBase


  Private WithEvents flashButton As System.Windows.Forms.ToolStripButton


End Class
