Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.NO.Trygd
Imports System.Xml.Serialization
Imports OPUS.GalbemexLink
Imports OPUS.Kassa
Imports OPUS.Kassa.ViewModels
Imports OPUS.Kassa.Controls
Imports OPUS.UI.General
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase





End Class
