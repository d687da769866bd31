Option Strict Off
Option Explicit On
Imports Opus.DataAccess
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.DomainUtils
Imports Rallavik.BusinessLogic.Entities
Imports Rallavik.BusinessLogic.DomainUtils.DomainUtilities
Imports Rallavik.BusinessLogic.Rules

Imports Opus.Compatibility.VB6
Imports Opus.Messaging
Imports System.Collections.Generic
Imports OPUS.UI.General
Imports Components.Controls.Helpers.TextHelper
Imports Opus.Helfo
Imports Rallavik.BusinessLogic.Entities.Components
Imports Components.Controls.Helpers
Imports OPUS.UI.Main
Imports OPUS.UI.Main.Products
Imports OPUS.UI.Main.ViewModels.CodeSearch
Imports OPUS.UI.Main.Common


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

    '5-12-08



    'Set internally to flag required codes when Orthodontist
    ' is this claim within a block group that restricts direct settlement for EEA claims
    Private lTVRID As Integer
End Class
