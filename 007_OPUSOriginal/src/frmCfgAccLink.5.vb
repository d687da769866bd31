Option Explicit On
Option Strict On

Imports OPUS.Main

Partial Public Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase


End Class
