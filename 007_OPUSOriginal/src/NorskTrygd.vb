Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Imports Rallavik.BusinessLogic.BusinessUtils

Partial Public Module Norsk


End Module
