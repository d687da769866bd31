Imports OPUS.DataAccess.Main.ExternalService
Imports OPUS.DataAccess.Main.LANVIVIO
Imports OPUS.Data.Main
Imports System.Text.RegularExpressions
Imports OPUS.Global
Imports OPUS.UI.General
Imports OPUS.Main.ExternalService
Imports OPUS.DataAccess.Main.StatsOverview
Imports OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation


Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase



    Private username As String
    Private password As String
    Private serviceurl As String

    Private active As Boolean

    Private buttons As Hashtable

    Private htAbRisk As Hashtable
    Private loading As Boolean
    Private isBrilato As Boolean

    Private components As System.ComponentModel.IContainer

    Public WithEvents cboGeneral As OPUS.UI.General.OpusComboBox
    Public WithEvents cboTechnical As OPUS.UI.General.OpusComboBox
    Public WithEvents cboParodontitis As OPUS.UI.General.OpusComboBox
    Public WithEvents cboCaries As OPUS.UI.General.OpusComboBox
    Public WithEvents NeitakkChk As OPUS.UI.General.OpusCheckBox
    Public WithEvents FerdigChk As OPUS.UI.General.OpusCheckBox




    Private Sub OpusLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbRisk.Click

    End Sub

    Private Sub lblCalculatedAbRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCalculatedAbRisk.Click

    End Sub


    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The components container exists only if designer components were created.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
