Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Main

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form



End Class
