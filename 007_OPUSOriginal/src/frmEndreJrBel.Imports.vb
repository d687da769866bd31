Imports OPUS.General.DBFunctions
Imports OPUS.Global
Imports OPUS.UI.Dental.Services

Partial Friend Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase


















End Class
