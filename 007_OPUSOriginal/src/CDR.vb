' Connects the application to an external dental X-ray program through late-bound
' "CDR.Application" COM objects: it opens the current patient, shows single image files, counts a
' patient's studies and prepares a per-patient temporary folder. SendMessage is the entry point
' and chooses between two paths. The V7 path keeps one application object and one exam document
' for the whole session. The V8 hybrid path looks the COM object up again on every call, starting
' the program first if no matching process is running. Both paths read the current patient from
' the shared GLBPID and objPas globals and the launch command from GlbXRayLink(3).
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module CDR
	
	'Denna modul innehåller alla funktioner kring kommunikation med röntgen-programmet Schick CDR
    Public Cdr_sTmpDir As String 'används för att spara undan JPEG-bilden (för användning i OPUS)

    ''' <summary>
    ''' Shared by all V7 calls: created on first use and kept until mode "X" quits it or a
    ''' background lookup fails, so later calls reuse the same exam document.
    ''' </summary>
    Private CdrApp As Object
    Private CdrExamDoc As Object
    ''' <summary>
    ''' V8 hybrid objects: Cdr8 is replaced on every call, and CdrExamDoc8 holds the newest exam
    ''' document.
    ''' </summary>
    Private Cdr8 As Object
    Private CdrExamDoc8 As Object
    ''' <summary>
    ''' Kept apart from the exam objects, so zooming an image never touches an exam document that is
    ''' open.
    ''' </summary>
    Private CdrZoom As Object
    Private CdrZoomDoc As Object
	
	' Access point for other users of this module...
    Public Function SendMessage(ByVal handle As Integer, ByVal v8Hybrid As Boolean, Optional ByRef mode As String = "") As Short
        If v8Hybrid Then
            SendMessage = SendMessageV8Hybrid(handle, mode)
        Else
            SendMessage = SendMessageV7(handle, mode)
        End If
    End Function

    ''' <summary>
    ''' Patients are matched in order: by personal number tried in two forms, or by Code1, and then,
    ''' if no patient matches and the mode is not "B", by LoadExam with the names.
    ''' </summary>
    Private Function SendMessageV7(ByVal handle As Integer, ByRef Mode As String) As Short

		Dim FNavn, ENavn As String
        Dim winStyle As VB.AppWinStyle
		Dim strPat As String 
		Dim ret As Double
        Dim blnPatFound As Boolean = False
        Dim CdrHWND As Integer

		' When no patient is selected, this returns 0 unless mode is "X", which still closes the
		' application.
		If Not GLBPID > 0 AndAlso Microsoft.VisualBasic.Left(Mode, 1) <> "X" Then
			Exit Function
		End If

        Try
            ' Only the first character counts, so "Background" behaves like "B" and "Xit" like
            ' "X".
            Mode = Microsoft.VisualBasic.Left(Mode, 1)
            If Mode = "X" Then
                If Not CdrApp Is Nothing Then
                    CdrApp.Quit()
                    CdrApp = Nothing
                End If
                SendMessageV7 = 1
                Exit Function
            End If

            'Försöker skapa ActiveX-objekt för repetitiv användning
            Try
                ' A failed creation is reported but does not leave the method; CdrApp stays
                ' Nothing and the patient steps below are skipped, yet 1 is still returned.
                If CdrApp Is Nothing Then
                    CdrApp = CreateObject("CDR.Application")
                    CdrExamDoc = CdrApp.CreateExamDocument
                    CdrHWND = CdrExamDoc.hwnd
                End If
            Catch ex As System.Exception
                Dim msg As String = "Opus kunde inte automatiskt öppna koppling till Schick." & System.Environment.NewLine & "Patienten visas nu utan aktiv koppling till röntgensystemet."
                VisErr(ex, msg)
            End Try

            ' Only "B" launches the program without taking focus; every other letter, including an
            ' empty mode, takes focus.
            Select Case UCase(Mode)
                Case "B" 'Bakgrund
                    winStyle = VB.AppWinStyle.NormalNoFocus
                Case Else
                    winStyle = VB.AppWinStyle.NormalFocus
            End Select

            If Not CdrApp Is Nothing Then
                strPat = New String(Chr(0), 9)
                FNavn = Left(objPas.PasENavn, 40)
                ENavn = Left(objPas.PasFNavn, 40)
                ret = Shell(GlbXRayLink(3).Cmd, winStyle)

                ' The personal number is tried first with PersonalNumber's second argument False
                ' and then with True, and only when the configured ID is "PersNr" and OpusLang is
                ' 1 or 4; all other cases look up Code1.
                If GlbXRayLink(3).ID = "PersNr" And (OpusLang = 1 Or OpusLang = 4) Then 'Svenska eller engelska orginalinstkripten
                    strPat = PersonalNumber(OpusLang, False, True)
                    If CdrExamDoc.LoadPatient("", "", strPat) Then
                        blnPatFound = True
                        CdrExamDoc.Visible = True
                    Else
                        strPat = PersonalNumber(OpusLang, True, True)
                        If CdrExamDoc.LoadPatient("", "", strPat) Then
                            blnPatFound = True
                            CdrExamDoc.Visible = True
                        End If
                    End If
                Else 'Patient-ID
                    strPat = objPas.Code1
                    If CdrExamDoc.LoadPatient("", "", strPat) Then
                        blnPatFound = True
                        CdrExamDoc.Visible = True
                    End If
                End If


                ' In background mode a patient that is not found closes the application and clears
                ' CdrApp, so the next call creates a new one; otherwise LoadExam is tried, and if
                ' it fails the method returns 0.
                If Not blnPatFound Then
                    If Mode = "B" Then
                        CdrApp.Quit()
                        CdrApp = Nothing
                    Else
                        If CdrExamDoc.LoadExam(FNavn, ENavn, strPat, 0) Then
                            CdrExamDoc.Visible = True
                        Else
                            Exit Function
                        End If
                    End If
                End If

            End If

            ' After a background launch the caller's window is brought to the front again so it
            ' keeps focus.
            If (winStyle = VB.AppWinStyle.NormalNoFocus) Then

                Call SetForegroundWindow(handle)
            End If

            SendMessageV7 = 1
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Function

    ''' <summary>
    ''' The "X" check comes before the GLBPID check, so "X" returns 1 even when no patient is
    ''' selected, which is the same outcome as the V7 path but in a different order.
    ''' </summary>
    Private Function SendMessageV8Hybrid(ByVal handle As Integer, ByRef mode As String) As Short
        Dim winStyle As AppWinStyle = AppWinStyle.NormalFocus
        Dim patientFirstLast As String
        Dim patientLastFirst As String
        Dim patientCode As String

        Dim blnPatFound As Boolean = False

        Try
            mode = Microsoft.VisualBasic.Left(mode, 1)
            If mode = "X" Then

                If Not Cdr8 Is Nothing Then
                    Cdr8.CreateExamDocument()
                End If

                SendMessageV8Hybrid = 1
                Exit Function
            End If
            If GLBPID = 0 Then
                Exit Function
            End If

            Try
                Select Case UCase(mode)
                    Case "B" 'Bakgrund
                        winStyle = VB.AppWinStyle.NormalNoFocus
                End Select

                ' GetCdrObject returns Nothing instead of throwing, so this Catch only covers
                ' errors from the Select; a Nothing result skips the patient steps and still
                ' returns 1.
                Cdr8 = GetCdrObject(winStyle)
            Catch ex As System.Exception
                Dim msg = "Opus kunde inte automatiskt öppna koppling till Schick." & System.Environment.NewLine & "Patienten visas nu utan aktiv koppling till röntgensystemet."
                VisErr(ex, msg)
            End Try

            If Not Cdr8 Is Nothing Then
                Dim patientString = New String(Chr(0), 9) 'strPat
                patientFirstLast = Microsoft.VisualBasic.Left(objPas.PasENavn, 40)
                patientLastFirst = Microsoft.VisualBasic.Left(objPas.PasFNavn, 40)
                Dim ret = Shell(GlbXRayLink(3).Cmd, winStyle)
                ' A new exam document is created on every call; the previous one is no longer
                ' referenced here.
                CdrExamDoc8 = Cdr8.CreateExamDocument()

                If GlbXRayLink(3).ID = "PersNr" And (OpusLang = 1 Or OpusLang = 4) Then 'Svenska eller engelska orginalinstkripten
                    patientCode = PersonalNumber(OpusLang, False, True)
                    If CdrExamDoc8.LoadPatient("", "", patientCode) Then
                        blnPatFound = True
                        CdrExamDoc8.Visible = True
                    Else
                        patientCode = PersonalNumber(OpusLang, True, True)
                        If CdrExamDoc8.LoadPatient("", "", patientCode) Then
                            blnPatFound = True
                            CdrExamDoc8.Visible = True
                        End If
                    End If
                Else 'Patient-ID
                    patientCode = objPas.Code1
                    If CdrExamDoc8.LoadPatient("", "", patientCode) Then
                        blnPatFound = True
                        CdrExamDoc8.Visible = True
                    End If
                End If

                ' Unlike V7, background mode keeps Cdr8 and only creates a fresh document;
                ' LoadExam failure returns 0.
                If Not blnPatFound Then
                    If mode = "B" Then
                        Cdr8.CreateExamDocument()
                    Else
                        If CdrExamDoc8.LoadExam(patientFirstLast, patientLastFirst, patientCode, 0) Then
                            CdrExamDoc8.Visible = True
                        Else
                            Exit Function
                        End If
                    End If
                End If
            End If

            If (winStyle = VB.AppWinStyle.NormalNoFocus) Then
                Call SetForegroundWindow(handle)
            End If

            SendMessageV8Hybrid = 1
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Function
	
	''' <summary>
	''' The first call creates the zoom instance and every later call reuses it; if LoadImageFile
	''' returns False, nothing is shown and no message appears.
	''' </summary>
	Public Sub ZoomPicture(ByVal fileName As String)
        Dim CdrHWND As Integer
        Try
            If CdrZoom Is Nothing Then
                CdrZoom = CreateObject("CDR.Application")
                CdrZoomDoc = CdrZoom.CreateZoomDocument
                CdrHWND = CdrZoomDoc.hwnd
            End If
            If Not CdrZoom Is Nothing Then
                If CdrZoomDoc.LoadImageFile(fileName) Then
                    CdrZoomDoc.Visible = True
                End If
            Else
                OPUS.UI.General.UserMessage.ShowWarning("Opus kunde inte öppna koppling till Schick. Bilden kan för tillfället inte zoomas.")
            End If
        Catch ex As System.Exception
            VisErr(ex, "Opus kunde inte öppna koppling till Schick. Bilden kan för tillfället inte zoomas.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the count from DoQuery at study level for one patient ID; nothing is caught here, so
    ''' errors from the data library reach the caller.
    ''' </summary>
    Public Function CdrStudies(ByVal patID As String) As Integer
        Dim studyQuery As CDRDATALib.ICDRDataQuery

		studyQuery = (New CDRDATALib.CDRDataFactory).CreateDataQuery
		studyQuery.Clear()
		studyQuery.Patient_IDNumber = patID
		'Antingen finns pat och kan/görs hämtas.
		'Om pat inte finns svarar Opus med dialog Registrera etc.
		CdrStudies = studyQuery.DoQuery(CDRDATALib.SEARCH_LEVEL.STUDY_LEVEL)
		
	End Function
	
	''' <summary>
	''' Sets Cdr_sTmpDir only when the temp path call returns a nonzero length; otherwise the
	''' previous value stays.
	''' </summary>
	Public Sub CdrSetTempDir(ByVal sPatID As String)
		Dim sPath As String
		sPath = Space(512)
		If GetTempPath(Len(sPath), sPath) > 0 Then
            ' The buffer is 512 spaces, so cutting at the last backslash drops the padding; for
            ' example "C:\Temp\" plus padding and ID "123" gives "C:\Temp\CdrTmp\123".
            Cdr_sTmpDir = Microsoft.VisualBasic.Left(sPath, InStrRev(sPath, "\")) & "CdrTmp\" & sPatID
			If Not System.IO.Directory.Exists(Cdr_sTmpDir) Then
				System.IO.Directory.CreateDirectory(Cdr_sTmpDir)
			End If
		End If
	End Sub

    ''' <summary>
    ''' Returns True as soon as any process has one of the two names; if the process list cannot be
    ''' read, it returns False, which leads GetCdrObject to start the program.
    ''' </summary>
    Private Function IsCdrRunning()
        Dim proc As System.Diagnostics.Process
        Dim processes() As System.Diagnostics.Process

        Try
            processes = System.Diagnostics.Process.GetProcesses()
            For Each proc In processes
                If proc.ProcessName = "OnepixClient" OrElse proc.ProcessName = "CDRDicom" Then
                    Return True
                End If
            Next

        Catch e As System.Exception
            'ingen hantering behövs
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns Nothing when starting the program or creating the object fails, so callers must test
    ''' for Nothing.
    ''' </summary>
    Private Function GetCdrObject(ByVal winStyle As VB.AppWinStyle)
        Dim cdrObject As Object

        Try
            If IsCdrRunning() Then
                cdrObject = CreateObject("CDR.Application")
            Else
                Shell(GlbXRayLink(3).Cmd, winStyle)
                ' A fixed five-second wait after the launch, before the COM object is requested.
                Threading.Thread.Sleep(5000)
                cdrObject = CreateObject("CDR.Application")
            End If
        Catch ex As Exception
            Return Nothing
        End Try

        Return cdrObject

    End Function
End Module
