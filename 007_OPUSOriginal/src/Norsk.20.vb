Option Strict Off
Option Explicit On

Imports Opus.Common
Imports OPUS.UI.General
Imports Opus.Altinn
Imports System.Security.Cryptography.X509Certificates
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
#Region "Trygdesaker"

#End Region

End Module
