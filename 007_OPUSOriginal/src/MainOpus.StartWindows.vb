' Helpers for starting windows and for checking patient journal data. Some Start routines show
' dialogs or MDI children, and the others have empty bodies. The name-capitalizing and US
' date-formatting functions work only on their arguments. The database functions build SQL strings
' and run them through ADODB on the shared AdoCon connection, reading the global IDs pubWID,
' pubCID and GLBPID. The two Check routines walk the current patient's journal rows with an
' updatable cursor, consult the user or a validity check, and save changes row by row. The
' interval check then refreshes the dental forms once at the end.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports OPUS.Data.Main
Imports Rallavik.BusinessLogic

Imports ActiveReports

Imports OPUS.LIS
Imports OPUS.GalbemexLink
Imports OPUS.Kassa
Imports VBA = Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports System.Linq

Partial Public Module MainOpus

    

    Public Sub StartHelse()
    End Sub



    Public Sub StartJournal(fPrint As Boolean)
    End Sub


    Public Sub StartPersonalia()

    End Sub

    Public Sub StartRecalldata()

    End Sub


    Public Sub StartTannlanradex()
    End Sub

    Public Sub StartTimeavtaler()
    End Sub

    Public Sub StartTimebok()
    End Sub


    ''' <summary>
    ''' Capitalizes the first letter and the letters after the first two spaces, the first hyphen
    ''' and the first apostrophe, leaving every other character as given; for example "ola
    ''' nordmann-hansen" becomes "Ola Nordmann-Hansen".
    ''' </summary>
    Public Function StorNavn(ByVal Streng As String) As String

        Dim iPos As Short

        Streng = UCase(Left(Streng, 1)) & Mid(Streng, 2)

        ' When no space exists InStr gives 0, so Left yields an empty string and the first
        ' character is uppercased again, leaving the string unchanged; the later steps behave the
        ' same way on a missing match.
        iPos = (InStr(Streng, " "))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        ' Searching from just after the first space finds the second space, so a third word is
        ' capitalized as well; a fourth word stays as given.
        iPos = InStr(iPos + 1, Streng, " ")
        Streng = Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2)

        ' Only the first hyphen and first apostrophe are handled, so in "a-b-c" only the b is
        ' raised.
        iPos = (InStr(Streng, "-"))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        iPos = (InStr(Streng, "'"))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        StorNavn = Streng
    End Function

    ''' <summary>
    ''' Differs from StorNavn only in the second lookup, so "anne marie de la cruz" becomes "Anne
    ''' Marie de la Cruz": the first word, the word after the first space and the word after the
    ''' last space are raised, and the words between keep their case.
    ''' </summary>
    Public Function StorNavn2(ByVal Streng As String) As String

        Dim iPos As Short

        Streng = UCase(Left(Streng, 1)) & Mid(Streng, 2)

        iPos = (InStr(Streng, " "))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        ' InStrRev finds the last space; with exactly two words this is the same space as before,
        ' so the same letter is simply raised again.
        iPos = InStrRev(Streng, " ")
        Streng = Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2)

        iPos = (InStr(Streng, "-"))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        iPos = (InStr(Streng, "'"))
        Streng = (Left(Streng, iPos) & UCase(Mid(Streng, iPos + 1, 1)) & Mid(Streng, iPos + 2))

        StorNavn2 = Streng
    End Function

    ''' <summary>
    ''' Produces two-digit month, two-digit day and four-digit year joined by hyphens, keeping the
    ''' day of the given date.
    ''' </summary>
    Public Function USFørsteIMnd(Dato As Date) As String
        USFørsteIMnd = VBA.VB6.Format(Dato, "mm-dd-yyyy")
    End Function

    Public Function USFørsteINesteMnd(Dato As Date) As String
        ' DateAdd moves one calendar month and clamps to the end of a shorter month, so the 31st
        ' of January becomes the last day of February.
        USFørsteINesteMnd = VBA.VB6.Format(DateAdd(DateInterval.Month, 1, Dato), "mm-dd-yyyy")
    End Function



    Public Sub StartCfgCompLink(SkipLagre As Boolean)
    End Sub



    ''' <summary>
    ''' Returns a free patient number Code1 inside the number range of a worker, or 0 after showing
    ''' an error when the range is full.
    ''' </summary>
    Public Function HentSisteCode1(Optional ByVal BID As Integer = 0) As Integer

        Dim sSQL As String
        Dim rs As New ADODB.Recordset
        Dim Sist, Start, Slutt As Integer
        Dim BidPas As Integer


        ' An omitted or zero BID means the current worker in pubWID.
        If BID = 0 Then BID = pubWID

        sSQL = "SELECT BIDPasSerie FROM Worker WHERE ID = " & BID
        BidPas = CDbl(DataKonv.IkkeNullTall(modODBC.sqlGet(sSQL, True, Nothing)))
        ' A worker with a positive BIDPasSerie uses that other worker's series, so the series
        ' owner's SistePasNr sets the range.
        If BidPas > 0 Then BID = BidPas

        sSQL = "SELECT SistePasNr FROM Worker WHERE ID = " & BID
        Sist = CDbl(DataKonv.IkkeNullTall(modODBC.sqlGet(sSQL, True, Nothing)))
        ' The range starts one above SistePasNr and spans 9,999 numbers; SistePasNr 20000 gives
        ' 20001 to 29999, while 999 gives the wider range 1000 to 19998.
        If Sist = 999 Then
            Start = Sist + 1
            Slutt = Start + 18998
        Else
            Start = Sist + 1
            Slutt = Start + 9998
        End If

        ' Candidates are unused numbers directly below or above an existing Code1 that lie in the
        ' range. Each half of the union takes one row with no ORDER BY, and the first row returned
        ' is used. The result is therefore free but not necessarily the lowest free number.
        sSQL = "Select Top 1 Code1 - 1 as NewNumber from pasient where Code1 - 1 not in (Select Code1 from Pasient where Code1 between " & Start & " and " & Slutt & ") AND Code1 - 1 between " & Start & " and " & Slutt & " Union " _
               & "Select Top 1 Code1 + 1 as NewNumber from pasient where Code1 + 1 not in (Select Code1 from Pasient where Code1 between " & Start & " and " & Slutt & ") AND Code1 + 1 between " & Start & " and " & Slutt

        rs.Open(sSQL, AdoCon)

        ' With no candidate, either the range holds no patients yet, so Start is free, or every
        ' number in it is taken; a range that is partly used always has a free neighbor inside it.
        If rs.EOF Then
            If CInt(modODBC.sqlGetNumber("Select count(*) from pasient where Code1 between " & Start & " And " & Slutt, True, Nothing)) = 0 Then
                HentSisteCode1 = Start
            Else
                UserMessage.ShowError(LoadResString(409)) 'DiskVariabel mangler!
                HentSisteCode1 = 0
            End If
            rs.Close()
        Else
            HentSisteCode1 = rs.Fields("NewNumber").Value
            rs.Close()
        End If


    End Function

    ''' <summary>
    ''' Returns -1 when the current pubCID has dated journal rows with ID above SisteOvfID,
    ''' otherwise 0.
    ''' </summary>
    Public Function FinnOvfDatoer(ByVal Dto1 As Date, ByVal Dto2 As Date, ByVal SisteOvfID As Integer) As Short
        Dim sSQL As String
        Dim rs As New ADODB.Recordset


        sSQL = "SELECT ID, Dato FROM Journal WHERE RID = " & pubCID & " AND Not Dato is null AND ID>" & SisteOvfID & " ORDER BY Dato"

        '--Oppretter ny RecordSet

        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' The static cursor allows MoveLast; because rows are ordered by Dato, Dto1 comes from the
        ' earliest row and Dto2 from the latest.
        If Not rs.EOF Then
            Dto1 = VBA.VB6.Format(rs.Fields("Dato").Value, "Short Date")
            rs.MoveLast()
            Dto2 = VBA.VB6.Format(rs.Fields("Dato").Value, "Short Date")
            ' Every returned row already has ID above SisteOvfID, so any non-empty result reaches
            ' -1 here.
            If SisteOvfID < rs.Fields("ID").Value Then
                FinnOvfDatoer = -1
            End If
        End If
        rs.Close()

    End Function

    ''' <summary>
    ''' The worker's name is stored in the Pasient row that Worker.IDArkiv points to; an unknown BID
    ''' gives an empty string.
    ''' </summary>
    Public Function FinnBehandlerNavn(ByVal BID As Integer, Optional EtternavnForst As Boolean = False) As String

        Dim s, sSQL As String
        Dim rs As New ADODB.Recordset

        sSQL = "SELECT Pasient.Navn, Pasient.Fornavn FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID Where Worker.ID = " & BID


        rs.Open(sSQL, AdoCon)
        If Not rs.EOF Then
            If EtternavnForst Then
                s = rs.Fields("Navn").Value & ", " & rs.Fields("Fornavn").Value
            Else
                s = rs.Fields("Fornavn").Value & " " & rs.Fields("Navn").Value
            End If
        Else
            s = ""
        End If
        rs.Close()

        FinnBehandlerNavn = s

    End Function

    ''' <summary>
    ''' Each item's ItemData holds its type code, 1 down to -8. Item 1215 (-3) appears only for
    ''' languages 0 and 4, and item 4830 (-8) only for language 2. List positions therefore shift by
    ''' language, and callers must read the code through ItemData, not the index.
    ''' </summary>
    Public Sub FillcboType(ByVal cboType As System.Windows.Forms.ComboBox)
        Dim j As Integer

        ' Clearing first lets the same combo be refilled without duplicate entries.
        cboType.Items.Clear()

        j = cboType.Items.Add(LoadResString(1211))

        VBA.VB6.SetItemData(cboType, j, 1)

        j = cboType.Items.Add(LoadResString(1212))
        VBA.VB6.SetItemData(cboType, j, 0)

        j = cboType.Items.Add(LoadResString(1213))
        VBA.VB6.SetItemData(cboType, j, -1)

        j = cboType.Items.Add(LoadResString(1214))
        VBA.VB6.SetItemData(cboType, j, -2)

        If OpusLang = 0 Or OpusLang = 4 Then
            j = cboType.Items.Add(LoadResString(1215))
            VBA.VB6.SetItemData(cboType, j, -3)
        End If

        j = cboType.Items.Add(LoadResString(1216))
        VBA.VB6.SetItemData(cboType, j, -4)

        j = cboType.Items.Add(LoadResString(1217))
        VBA.VB6.SetItemData(cboType, j, -5)

        j = cboType.Items.Add(LoadResString(1218))
        VBA.VB6.SetItemData(cboType, j, -6)

        j = cboType.Items.Add(LoadResString(1219))
        VBA.VB6.SetItemData(cboType, j, -7)

        If OpusLang = 2 Then
            j = cboType.Items.Add(LoadResString(4830))
            VBA.VB6.SetItemData(cboType, j, -8)
        End If

    End Sub

    Public Sub StartHentPas()
        OpenSearchWindow(Nothing, ActorType.Pasient, True, True, SearchType.Normal)

    End Sub

    ''' <summary>
    ''' Asks, for each matching x-ray lab journal row of the current patient, whether the
    ''' examination is diagnostic, and stores the answer.
    ''' </summary>
    Public Sub CheckExaminationPurpose()
        Dim sSQL As String

        Dim rs As Object = New ADODB.Recordset
        Dim KodeTekst As String
        sSQL = "SELECT PID, Kode, CodeX,Fakturert, ExaminationPurpose, Fordeling,FKHon, Tekst, TakstIDText,Fordeling,betID, KretsID, Dato FROM Journal WHERE PID = " & GLBPID & " AND Kode = 25500 AND CodeX = 1 AND Fakturert = 0 AND Fordeling = 2 AND betID is NULL AND KretsID is NULL AND ExaminationPurpose is NULL  ORDER BY Dato"

        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            While Not rs.EOF
                KodeTekst = DataKonv.IkkeNull(rs.Fields("TakstIDText").Value)

                If IsXrayLabb(KodeTekst) Then
                    'For bare røntgenlabber.. vis spørsmålet da om det er diagnsotisk eller ikke.. 
                    If UserMessage.ShowQuestion(String.Format(ProjectResources.DefineExaminationPurpose, rs.Fields("Tekst").Value, Format(rs.Fields("dato").Value, "Short Date"), Format(rs.Fields("dato").Value, "Short Time"))) = DialogResult.Yes Then
                        rs.Fields("ExaminationPurpose").Value = 1
                    Else
                        ' A "no" answer also sets Fordeling to 1 and FKHon to 0, not just the
                        ' purpose flag.
                        rs.Fields("ExaminationPurpose").Value = 0
                        rs.Fields("Fordeling").Value = "1"
                        rs.Fields("FKHon").Value = "0"
                    End If
                End If
                ' Every row is updated, including rows skipped by IsXrayLabb; those keep a null
                ' purpose and are selected again on later calls.
                rs.Update()
                rs.MoveNext()
            End While
        End If
        rs.Close()

    End Sub

    Public Sub StartReseptutskrift()

        ' The dialog is created before the patient check, so it exists even when the warning path
        ' exits.
        Dim dlg As New Reseptutskrift

        If GLBPID > 0 Then
            dlg.ShowDialog()
            dlg = Nothing
        Else
            UserMessage.ShowWarning(LoadResString(404)) 'Velg pasient først!
            Exit Sub
        End If
    End Sub

    Public Sub StartInngGiro()
        OpenMDIChild(New InngGiro2())
    End Sub

    Public Sub StartUtestående()

        Dim dlg As New Utestående

        dlg.Show()
    End Sub

    Public Sub StartNotatblokk()

        Dim dlg As New Notatblokk

        ' The current patient is selected through PasVelg before the notepad opens; without a
        ' patient, only the warning is shown.
        If GLBPID > 0 Then
            PasVelg(GLBPID, False)
        Else
            UserMessage.ShowWarning(LoadResString(837)) 'Velg pasient først!
            Exit Sub
        End If

        dlg.ShowDialog()

        dlg = Nothing
    End Sub
    ''' <summary>
    ''' For the current patient's uninvoiced SAA examination rows, makes sure an interval is set and
    ''' clears FkHon where the reimbursement check fails.
    ''' </summary>
    Public Sub CheckExaminationInterval()
        Dim sSQL As String

        Dim rs As Object = New ADODB.Recordset
        Dim bDoRefresh As Boolean

        ' Rows must have a numeric Fordeling above 1, be uninvoiced, and be SAA01 or SAA02 after
        ' the first date limit. SAA03 rows also need BehDato, or Dato when it is empty, in the
        ' stated year or later. The inner join drops rows whose BID has no matching EmployeeActor
        ' license.
        sSQL = "SELECT ID, FaktID , Fordeling, " & _
                    "        BetID , " & _
                    "       TVRID , " & _
                    "       Hon , " & _
                    "       FKHon2 , " & _
                    "       FKHon , " & _
                    "       CodeX , " & _
                    "       Tekst , " & _
                    "       UtskTekst , " & _
                    "       TakstIDText , " & _
                    "       RefDato , " & _
                    "       Dato , " & _
                    "       BehDato , " & _
                    "       BID , " & _
                    "       RID , " & _
                    "       Tann , " & _
                    "       PID , " & _
                    "       Debitering , " & _
                    "       AdditionalCharge , " & _
                    "       ForhojdErs , " & _
                    vbTab & "      ExaminationInterval," & _
                    "        ea.ProviderID FROM Journal INNER JOIN EmployeeActor ea ON Journal.BID = ea.EmployeeLicenseID WHERE " & _
                    " PID = {0} " & _
                    "   AND (ISNUmeric(fordeling) = 1 AND Fordeling > 1) " & _
                    "    AND (Dato > '2015-01-01' AND (TakstIDText = 'SAA01' OR TakstIDText = 'SAA02' OR (TakstIDText = 'SAA03' AND Year(ISNULL(BehDato, Dato)) >= 2017))) " & _
                    "   AND FaktId IS NULL"
        bDoRefresh = False
        ' The {0} placeholder receives GLBPID; the keyset, optimistic cursor lets rows be written
        ' back.
        rs.Open(String.Format(sSQL, GLBPID), AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            While Not rs.EOF
                ' Rows lacking an interval open the dialog with the live recordset; the interval
                ' field is read again after it closes.
                If IsDBNull(rs.Fields("ExaminationInterval").Value) Then
                    Dim setInterval As New SetExaminationInterval(rs)
                    setInterval.ShowDialog()
                End If
                If rs.Fields("FkHon").Value > 0 Then
                    Dim id As Integer = rs.Fields("ID").Value
                    ' Dato stands in when BehDato is empty, because CDate of DBNull throws.
                    Dim valid As Boolean = ExaminationReimbursementIsValid(id, rs.Fields("TakstIdText").Value, CDate(If(IsDBNull(rs.Fields("BehDato").Value), rs.Fields("Dato").Value, rs.Fields("BehDato").Value)), (rs.Fields("ExaminationInterval").Value = 12), (rs.Fields("ExaminationInterval").Value = 24), CBool(rs.Fields("Fordeling").Value = 2))
                    If Not valid Then
                        ' An invalid reimbursement zeroes FkHon and saves the row at once;
                        ' bDoRefresh remembers that the forms are stale.
                        rs.Fields("FkHon").Value = 0
                        rs.Update()
                        bDoRefresh = True
                    End If
                End If
                rs.MoveNext()
            End While
        End If
        rs.Close()
        ' Hvis vi har endret FkHon, kjør 
        If bDoRefresh Then
            ' The refresh runs once after the loop, and only when at least one row changed.
            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        End If


    End Sub

End Module
