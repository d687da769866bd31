Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of clsUOPeriodontal.vb; they print through frmPeriodontal.PrintParod, which waits in frmPeriodontal.Waiting.vb (s7-k: Display and DisplayDeleted build again in clsUOPeriodontal.vb).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: PrintParod, PrintEpikrise ...: BC30456 'PrintParod' is not a member of 'frmPeriodontal'.

Partial Class clsUOPeriodontal




    ''' <summary>
    ''' Prints the bar chart. The caller's lngPerioID is stored in mlngPerioID, and the form's
    ''' PrintParod is called with -1.
    ''' </summary>
    Public Sub PrintParod(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByRef strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        If (Not IsNothing(varIntMissingTeeth) AndAlso varIntMissingTeeth <> 0) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mopEnumParodPrintType = EnumParodPrintType.opBarChart
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID

        objUOPeriodontal = Me

		Dim frmPerio As New frmPeriodontal
        frmPerio.Show()
		frmPerio.Visible = False
        frmPerio.PrintParod(-1)

        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ' Error 364 is not reported, but the connection is still erased and the shared reference
        ' cleared.
        If Err.Number <> 364 Then ClassError("clsUOPeriodontal", "PrintParod", Err)
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

    ''' <summary>
    ''' Prints the epicrisis bar chart. Unlike the other print methods, it leaves mlngPerioID
    ''' unchanged and hands lngPerioID straight to the form.
    ''' </summary>
    Public Sub PrintEpikrise(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByVal strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngEpikrisPerioSpecialist As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        If (Not IsNothing(varIntMissingTeeth) AndAlso varIntMissingTeeth <> 0) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mopEnumParodPrintType = EnumParodPrintType.opEpicriseBarChart
        mlngEpikrisPerioSpecialist = lngEpikrisPerioSpecialist
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        mopEnumView = EnumView.opBarChart
        mbOnlyShow = bOnlyShow
        objUOPeriodontal = Me

		Dim frmPerio As New frmPeriodontal
        frmPerio.Show()
		frmPerio.Visible = False
        frmPerio.PrintParod(lngPerioID)
        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ClassError("clsUOPeriodontal", "PrintEpikrise", Err)
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

    ''' <summary>
    ''' Prints the epicrisis visual-teeth chart without showing the window. Fails with the parod_326
    ''' message when lngCustomerID is below 1.
    ''' </summary>
    Public Sub PrintEpicriseVisualTeeth(ByVal lngComputerID As Integer, ByVal bSuperBin As Boolean, ByVal lngEmployeeID As Integer, ByVal lngCustomerID As Integer, ByVal strCustomerInfo As String, ByVal strGLBDateFormat As String, ByVal strRptType As String, ByVal lngLanguageID As Integer, ByVal opEnumToothSystem As EnumToothSystem, ByVal strArrayEmployeeNo_ID As Object, Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngEpikrisPerioSpecialist As Integer = -1, Optional ByVal ShowFurc1525 As Boolean = True, Optional ByVal Viseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = 0)

        'UPGRADE_WARNING: On Error GoTo change done Mer information: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252EED00-CAE5-405F-B3C3-ED1C08B4A561"'

        On Error GoTo ErrorHandler

        If lngCustomerID < 1 Then
            MsgBox(LoadResString("parod_326"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mbViseu = Viseu

        mbShowFurc1525 = ShowFurc1525

        ' AndAlso keeps Nothing from reaching the comparison. When the caller passes 0 or Nothing,
        ' the previous varMissingTeeth stays in place.
        If (Not IsNothing(varIntMissingTeeth) AndAlso varIntMissingTeeth <> 0) Then
            varMissingTeeth = varIntMissingTeeth
        End If

        mopEnumParodPrintType = EnumParodPrintType.opEpicriseVisualTeeth
        mlngEpikrisPerioSpecialist = lngEpikrisPerioSpecialist
        mlngEmployeeID = lngEmployeeID
        mlngCustomerID = lngCustomerID
        mstrGLBDateFormat = strGLBDateFormat
        mstrRptType = strRptType
        mlngComputerID = lngComputerID
        mopEnumToothSystem = opEnumToothSystem

        mopEnumView = EnumView.opVisualTeeth
        mbOnlyShow = bOnlyShow
        mlngPerioID = lngPerioID

        ' Set before the form is created and reset to Nothing on every exit path, so the reference
        ' lasts only for this call.
        objUOPeriodontal = Me

        Dim frmPerio As New frmPeriodontal
        ' Shown and then hidden straight away, so printing runs with no visible window. Close
        ' follows the print.
        frmPerio.Show()
        frmPerio.Visible = False
        frmPerio.PrintParod(lngPerioID)
        frmPerio.Close()

        objUOPeriodontal = Nothing

        Exit Sub
ErrorHandler:
        ClassError("clsUOPeriodontal", "PrintEpicriseVisualTeeth", Err)
        EraseConnection()
        objUOPeriodontal = Nothing
        Exit Sub

    End Sub

End Class
