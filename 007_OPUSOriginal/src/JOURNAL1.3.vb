Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Imports OPUS.UI.General
Imports System.Data.SqlClient
Imports System.Data
Imports OPUS.Helfo
Imports OPUS.Global
Partial Public Module JOURNAL1





End Module
