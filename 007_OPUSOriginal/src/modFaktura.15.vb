Option Strict Off
Option Explicit On

Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Imports System.Data.SqlClient

Partial Public Module modFaktura




End Module
