Option Strict Off
Option Explicit On


Partial Public Class frmJrLinje
    Inherits UI.General.frmBase









End Class
