' Refresh helpers that call objPas, log start and end entries around each call, and keep a
' per-form flag so later calls are skipped while the flag stays set. The file also holds a guard
' for entering the discount box, a check of a patient group code against a setting string, and a
' small item class for a combo box.
Option Strict Off
Option Explicit On
Imports OPUS.UI
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.UI.General
Imports System.Windows.Forms
Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ' Suppression BW update because of long time procedure

    Private Sub UpdateBW()
        ' The flag is set only after OppdaterBW returns. If that call throws, the flag stays False
        ' and the next call retries. The other parameterless helpers follow the same pattern.
        If Not _bwUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateBW", "Start", "UpdateBW")
            objPas.OppdaterBW()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateBW", "End", "UpdateBW")
            _bwUpdated = True
        End If
    End Sub

    Private Sub UpdateOPG()
        If Not _opgUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateOPG", "Start", "UpdateOPG")
            objPas.OppdaterOPG()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateOPG", "End", "UpdateOPG")
            _opgUpdated = True
        End If
    End Sub

    Private Sub UpdateXray()
        If Not _xrayUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateXray", "Start", "UpdateXray")
            objPas.OppdaterNorrador()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateXray", "End", "UpdateXray")
            _xrayUpdated = True
        End If
    End Sub

    Private Sub UpdateRecDate()
        If Not _recDateUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateRecDate", "Start", "UpdateRecDate")
            objPas.OppdaterRecTid()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateRecDate", "End", "UpdateRecDate")
            _recDateUpdated = True
        End If
    End Sub

    Private Sub UpdateExamDate()
        If Not _examDateUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "Start", "UpdateExamDate")
            objPas.OppdaterSisteUS()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "End", "UpdateExamDate")
            _examDateUpdated = True
        End If
    End Sub

    ''' <summary>
    ''' This overload always runs. It neither reads nor sets _examDateUpdated, so a later
    ''' parameterless call still performs its own refresh.
    ''' </summary>
    Private Sub UpdateExamDate(ByVal examDate As Date)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "Start", "UpdateExamDate")
        objPas.OppdaterSisteUS(examDate)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "End", "UpdateExamDate")
    End Sub

    Private Sub txtDiscount_Enter(sender As Object, e As EventArgs)
        Try
            ' A hidden discount box is ignored, so the message only appears when the box can
            ' actually be used.
            If Not txtDiscount.Visible Then Exit Sub

            ' Without permission, focus is moved to OKPB so the box is left; with permission
            ' nothing happens and editing proceeds. Any exception is reported through VisErr
            ' instead of propagating.
            If Not _canChangeDiscount Then
                UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeDiscount)
                OKPB.Focus() 'MUST HAVE THIS, SO IT DO NOT CAME IN A CIRCLE!!!
                Return
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.txtDiscount_Enter")
        End Try
    End Sub


    ''' <summary>
    ''' The setting is read again on every call. Its first five characters are flags for G1 to G5,
    ''' and the next two are flags for T1 and T2. For example, "G3" gives idx 2, the third
    ''' character; "T2" gives idx 1 within Substring(5, 2), the seventh character. A code whose
    ''' length isn't 2 returns False. A non-digit second character makes CInt throw, and a number
    ''' beyond the flag range makes Substring throw.
    ''' </summary>
    Private Function PatientGroupMatchDentalRecordSetting(ByVal patientGroup As String) As Boolean
        If patientGroup.Length <> 2 Then
            Return False
        End If
        Dim settings As String = CStr(_opusSetting.GetSetting(9000, CByte(46.ToString)))
        Dim idx As Integer = CInt(patientGroup.Substring(1, 1)) - 1
        If (patientGroup.Substring(0, 1) = "G") Then
            Return (settings.Substring(0, 5).Substring(idx, 1) = "1")
        ElseIf (patientGroup.Substring(0, 1) = "T") Then
            Return (settings.Substring(5, 2).Substring(idx, 1) = "1")
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Plain holder for one combo box entry: a display name, the old surface string and a new
    ''' surface number. The constructor assigns through the properties.
    ''' </summary>
    Friend Class comboItemMarkedTeeth
        Private _displayedName As String = ""
        Private _oldSurfaceString As String = ""
        Private _newSurface As Integer = 0

        Public Sub New(ByVal dispName As String, ByVal oldSurfaceStr As String, ByVal newSurf As Integer)
            Displayedname = dispName
            OldSurfaceString = oldSurfaceStr
            NewSurface = newSurf
        End Sub

        Public Property Displayedname() As String
            Get
                Return _displayedName
            End Get

            Set(ByVal value As String)
                _displayedName = value
            End Set
        End Property

        Public Property OldSurfaceString() As String
            Get
                Return _oldSurfaceString
            End Get

            Set(ByVal value As String)
                _oldSurfaceString = value
            End Set
        End Property

        Public Property NewSurface() As Integer
            Get
                Return _newSurface
            End Get

            Set(ByVal value As Integer)
                _newSurface = value
            End Set
        End Property
    End Class
End Class
