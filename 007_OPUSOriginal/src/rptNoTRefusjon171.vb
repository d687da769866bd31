' Extends an ActiveReports report with a picture control and four public fields that any caller
' can set.
Imports System.Drawing.Bitmap
Imports DataDynamics.ActiveReports
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon171

    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets methods handle this picture's events through Handles clauses.
    ''' </summary>
    Friend WithEvents imgTanntap As Picture

    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double


End Class
