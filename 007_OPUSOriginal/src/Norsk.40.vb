Option Strict Off
Option Explicit On

Imports OPUS.Rome
Imports OPUS.Rome.Service
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.GalbemexLink
Imports OPUS.Helfo
Imports Rallavik.ERecept
Imports OPUS.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


End Module
