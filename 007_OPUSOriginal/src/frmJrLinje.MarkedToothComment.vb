Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports Rallavik.ERecept

Partial Public Class frmJrLinje
    Inherits frmBase











    ''' <summary>
    ''' One combo entry for a marked tooth, holding its displayed name, its old surface as text and
    ''' its new surface value.
    ''' </summary>

End Class
