' Designer-managed part of a form built on the shared base form. It releases the designer's
' component container on disposal, declares one event-bound button, and holds private state fields
' that this part only declares.
Option Strict On
Imports Rallavik.BusinessLogic
Imports OPUS.UI.Main.Helper
Imports Rallavik.ERecept
Imports OpusGlobal
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class HenvNy
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit dispose; during finalization only the base
        ' class cleanup runs.
        If Disposing Then
            ' The container stays Nothing when the designer created no container-owned components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs in every case, after this form's own components.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this button's events.
    ''' </summary>
    Friend WithEvents _pbTil_3 As OPUS.UI.General.OpusButton

    Private _ID As Integer
    Private _TilID As Integer
    Private _oKode As Integer
    Private _fKommuneLoaded As Boolean
    Private _ExBrev As Boolean
    Private _lngPatNo As Integer
    Private _bAllowToChange As Boolean
    Private isDirty As Boolean
    Private _sfmHelper As SfmEpicrisisHelper
End Class
