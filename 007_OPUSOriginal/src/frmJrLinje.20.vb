Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports Rallavik.ERecept

Partial Public Class frmJrLinje
    Inherits frmBase

    ''' <summary>
    ''' True only when every surface from GetAllToothSurfaces counts exactly count groups; an empty
    ''' list also gives True.
    ''' </summary>
    Private Function IsEraSurfaceCountEqualTo(ByVal count As Integer) As Boolean
        For Each surface As Integer In GetAllToothSurfaces()
            If GetEraSurfaceCount(surface) <> count Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Counts surface groups, not bits: 1 or 2 count once, 8 or 16 once, and 64, 128, 256 or 512
    ''' once, while 4 and 32 count once each. The result runs from 0 to 5, and bits above 512 are
    ''' ignored. For example, 3 (1+2) gives 1, and 13 (1+4+8) gives 3.
    ''' </summary>
    Private Function GetEraSurfaceCount(ByVal surface As Integer) As Integer
        Dim surfaceCount As Integer

        If (surface And 1) = 1 OrElse (surface And 2) = 2 Then
            surfaceCount += 1
        End If

        If (surface And 4) = 4 Then
            surfaceCount += 1
        End If

        If (surface And 8) = 8 OrElse (surface And 16) = 16 Then
            surfaceCount += 1
        End If

        If (surface And 256) = 256 OrElse (surface And 512) = 512 OrElse (surface And 64) = 64 _
           OrElse (surface And 128) = 128 Then
            surfaceCount += 1
        End If

        If (surface And 32) = 32 Then
            surfaceCount += 1
        End If

        Return surfaceCount
    End Function

    ''' <summary>
    ''' Runs at most once per form instance. The flag is set only after the call returns, so if the
    ''' update throws, the next call tries again.
    ''' </summary>
    Private Sub UpdateBW()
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
    ''' This overload ignores and never sets _examDateUpdated, so it runs on every call and does not
    ''' stop a later parameterless UpdateExamDate.
    ''' </summary>
    Private Sub UpdateExamDate(ByVal examDate As Date)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "Start", "UpdateExamDate")
        objPas.OppdaterSisteUS(examDate)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "End", "UpdateExamDate")
    End Sub

    Private Sub txtDiscount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.Enter
        Try
            ' Entering a hidden box raises no message.
            If txtDiscount.Visible = False Then Exit Sub

            If _canChangeDiscount = False Then
                UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeDiscount)
                ' Focus moves to OK so the user cannot edit the discount; the message shows again
                ' on every entry.
                OKPB.Focus()
            End If

        Catch ex As System.Exception
            VisErr(Me, ex, "frmJrLinje.txtDiscount_Enter")
        End Try
    End Sub

    ''' <summary>
    ''' patientGroup must be two characters, a letter followed by a digit; a null value throws on
    ''' Length. "G3" gives index 2 and reads the third of the first five flags.
    ''' </summary>
    Private Function PatientGroupMatchDentalRecordSetting(ByVal patientGroup As String) As Boolean
        If (patientGroup.Length <> 2) Then
            Return False
        End If

        Dim dentalRecordSetting As String
        Dim patientIndex As Integer

        ' The setting must hold at least seven characters: five flags for G groups, then two for T
        ' groups.
        dentalRecordSetting = _opusSetting.GetSetting(9000, CByte(46.ToString))
        ' A non-digit, zero, or a digit past the group's flag count makes the lookup below throw.
        patientIndex = CInt(patientGroup.Substring(1, 1)) - 1

        If (patientGroup.Substring(0, 1) = "G") Then
            Return (dentalRecordSetting.Substring(0, 5).Substring(patientIndex, 1) = "1")
        ElseIf (patientGroup.Substring(0, 1) = "T") Then
            Return (dentalRecordSetting.Substring(5, 2).Substring(patientIndex, 1) = "1")
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' One combo entry for a marked tooth, holding its displayed name, its old surface as text and
    ''' its new surface value.
    ''' </summary>
    Friend Class comboItemMarkedTeeth

        Private _displayedName As String = ""
        Public Property Displayedname() As String
            Get
                Return _displayedName
            End Get
            Set(ByVal Value As String)
                _displayedName = Value
            End Set
        End Property

        Private _oldSurfaceString As String = ""
        Public Property OldSurfaceString() As String
            Get
                Return _oldSurfaceString
            End Get
            Set(ByVal Value As String)
                _oldSurfaceString = Value
            End Set
        End Property

        Private _newSurface As Integer = 0
        Public Property NewSurface() As Integer
            Get
                Return _newSurface
            End Get
            Set(ByVal Value As Integer)
                _newSurface = Value
            End Set
        End Property

        Public Sub New(ByVal dispName As String, ByVal oldSurfaceStr As String, ByVal newSurf As Integer)
            Displayedname = dispName
            OldSurfaceString = oldSurfaceStr
            NewSurface = newSurf
        End Sub

    End Class

End Class
