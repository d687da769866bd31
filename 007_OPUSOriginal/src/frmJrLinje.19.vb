Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports log4net

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

























End Class
