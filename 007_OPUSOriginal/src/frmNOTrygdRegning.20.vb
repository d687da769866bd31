Option Strict Off
Option Explicit On

Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.General
Imports Opus.Common
Imports Rallavik.UI.Main
Imports OpusGlobal
Imports System.Windows.Forms
Imports OPUS.Kassa
Imports System.Xml.XPath
Imports Rallavik.BusinessLogic.ParameterHandler

Partial Friend Class frmNOTrygdRegning
  Inherits UI.General.frmBase


  ''' <summary>
  ''' Keeps Col as a set keyed by the value's string form. Adding a key already present is skipped,
  ''' and removing a missing key does nothing.
  ''' </summary>
  Private Sub UpdateCollection(ByRef Col As Collection, ByVal Val As Object, ByVal add As Boolean)
    On Error GoTo FError

    If add = True Then
      If Col.Contains(CStr(Val)) Then Exit Sub
      Col.Add(Val, CType(Val, String))
    Else
      If Col.Contains(CStr(Val)) Then Col.Remove(CType(Val, String))
    End If

    Exit Sub

FError:

    ' 457 means the key already exists in the collection, so a duplicate add is ignored. Other
    ' errors also leave the sub without being raised.
    Select Case Err.Number
      Case 457
        Exit Sub
    End Select


  End Sub

  Private Function CSVFromCol(ByVal Col As Collection) As String
    Dim Str As String = ""
    Dim iter As Object
    Dim firstrun As Boolean

    ' firstrun starts False, so only the first item is written without a leading comma. For
    ' example, items 3, 7 and 9 give "3,7,9", and an empty collection gives "".
    For Each iter In Col
      If firstrun Then
        Str = Str & "," & CStr(iter)
      Else
        Str = Str & CStr(iter)
        firstrun = True
      End If
    Next
    CSVFromCol = Str
  End Function





  Private Sub chkVedtakTilsagn_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVedtakTilsagn.CheckStateChanged
    If Me.chkVedtakTilsagn.CheckState = CheckState.Checked Then
      Me.cboDatoVedtakTilsagn.Visible = True
    Else
      Me.cboDatoVedtakTilsagn.Visible = False
    End If
  End Sub


  Private Sub chkTilleggssøknad_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTilleggssøknad.CheckStateChanged
    If Me.chkTilleggssøknad.CheckState = CheckState.Checked Then
      Me.cboDatoVedtakTilleggssøknad.Visible = True
    Else
      Me.cboDatoVedtakTilleggssøknad.Visible = False
    End If
  End Sub


  Private Sub chkDeloppgjør_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeloppgjør.CheckStateChanged
    ' From 2008 the date of the previous partial settlement is never shown. Final settlement can
    ' be ticked only while partial settlement is ticked.
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2008 Then
      If Me.chkDeloppgjør.Checked Then
        Me.chkSluttOppgjor.Enabled = True
      Else
        Me.chkSluttOppgjor.Enabled = False
      End If
      Me.cboDatoForrigeDeloppgjør.Visible = False
    Else
      If Me.chkDeloppgjør.CheckState = CheckState.Checked Then
        Me.cboDatoForrigeDeloppgjør.Visible = True
      Else
        Me.cboDatoForrigeDeloppgjør.Visible = False
      End If
    End If
  End Sub




End Class
