Option Strict Off
Option Explicit On

Imports OPUS.Original.mod_Tekniker
Imports System.Data.SqlClient
Imports OPUS.Base

Imports OPUS.UI.General
Imports OPUS.BO
Imports UpgradeSupport
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


End Module
