' Releases the form's designer-created components when the form is disposed, and declares two
' integer column limits, one of them two larger for Libretto.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic.Compatibility.DataAccess
Imports System.IO.File
Imports System.ComponentModel
Imports OPUS.Data.Dental.Common
Imports OPUS.Data.Dental.Libretto
Imports OPUS.Data.Dental.Child2011
Imports OPUS.Data.Dental.Symfoni


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs in both cases, after the components are released.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
#End Region

    Const maxCol As Integer = 50
    ''' <summary>
    ''' Two more than maxCol.
    ''' </summary>
    Const maxColLibretto As Integer = 52

End Class
