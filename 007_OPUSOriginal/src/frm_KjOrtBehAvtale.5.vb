Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frm_KjOrtBehAvtale
    Inherits frmBase


End Class
