Imports OPUS.Userrights
Imports System.Windows.Forms.Control
Imports System.Runtime.CompilerServices
Imports System.Data.SqlClient
Imports Rallavik.ERecept
Imports CustomExtensions
Imports OPUS.GalbemexLink
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk


End Module
