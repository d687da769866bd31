Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk


End Module
