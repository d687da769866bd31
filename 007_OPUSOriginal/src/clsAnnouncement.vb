' Reads and processes rows of the Announcement table. Each row describes a change to a person,
' such as a new personal number, name, address, death or move, and is matched to a patient through
' Customer_ID. Query methods open recordsets on the shared AdoCon connection and return them to
' the caller. Methods that change data open a second connection with the same connection string
' and run all their writes in one transaction there. Processing sets ProcessResult to 1 (created),
' 2 (updated after the old values were copied to CustomerHistory) or 3 (rejected), and reverting
' reads ProcessResult to pick the undo step.
Option Strict Off
Option Explicit On

Friend Class clsAnnouncement
    ''' <summary>
    ''' Returns unprocessed announcements of ProcessType 2 (those with no ProcessDate yet), oldest
    ''' birth date first. The recordset stays open on AdoCon and belongs to the caller.
    ''' </summary>
    Function GetNewAnnouncement() As ADODB.Recordset


        ' On an error the message box names the method, then Resume jumps to the exit label. The
        ' function therefore returns whatever had been assigned before the failure, here Nothing.
        On Error GoTo Err_Renamed

      

        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where ProcessType = 2 and ProcessDate is null order by BirthDate"

        RsAN.Open(sSQL, AdoCon)

        GetNewAnnouncement = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetNewAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    Function GetNewAdultAnnouncement() As ADODB.Recordset

        On Error GoTo Err_Renamed

        Dim sBirthDate As Date

        ' The cutoff is 1 January of the current year moved back 19 years, and only births
        ' strictly before it are kept. In year Y that means birth years up to Y-20, while
        ' GetNewChildAnnouncement takes Y-19 and later, so the two lists do not overlap.
        sBirthDate = CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "yyyy-01-01"))
        sBirthDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -19, sBirthDate)

        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where ProcessType = 2 and ProcessDate is null and BirthDate < '" & sBirthDate & "' order by BirthDate"



     
        RsAN.Open(sSQL, AdoCon)

        GetNewAdultAnnouncement = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetNewAdultAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    Function GetNewChildAnnouncement() As ADODB.Recordset

        On Error GoTo Err_Renamed

        Dim sBirthDate As Date

        ' The cutoff is 31 December of the current year moved back 20 years, and only births
        ' strictly after it are kept. In year Y that is birth years Y-19 and later, the complement
        ' of GetNewAdultAnnouncement.
        sBirthDate = CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "yyyy-12-31"))
        sBirthDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -20, sBirthDate)

        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where ProcessType = 2 and ProcessDate is null and BirthDate > '" & sBirthDate & "' order by Birthdate"
       
        RsAN.Open(sSQL, AdoCon)


        GetNewChildAnnouncement = RsAN
ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetNewChildAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' Looks up one announcement by key. An unknown id gives an empty recordset (EOF), which the
    ''' Check methods below rely on.
    ''' </summary>
    Function GetCurrentAnnouncement(ByVal AnnouncementID As Integer) As ADODB.Recordset

        On Error GoTo Err_Renamed


        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where AnnouncementID = " & AnnouncementID

        RsAN.Open(sSQL, AdoCon)

        GetCurrentAnnouncement = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCurrentAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Reads the Patient row whose ActorID equals the given id, the same key that
    ''' Announcement.Customer_ID holds.
    ''' </summary>
    Function GetCurrentPatient(ByVal Customer_ID As Integer) As ADODB.Recordset

        On Error GoTo Err_Renamed


        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Patient where ActorID = " & Customer_ID

        RsAN.Open(sSQL, AdoCon)

        GetCurrentPatient = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCurrentPatient", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Puts a dash between the first eight and the last four characters, so "abcdefghijkl" becomes
    ''' "abcdefgh-ijkl". An already dashed "abcdefgh-ijkl" comes out unchanged, because only the
    ''' outer characters are taken.
    ''' </summary>
    Function FormatPersonalNo(ByVal PersonalNo As String) As String

        Dim str As String

        str = Left(PersonalNo, 8) & "-" & Right(PersonalNo, 4)
        FormatPersonalNo = str

    End Function
    ''' <summary>
    ''' Maps a single reason flag to its display text. Each code is one bit (1, 2, 4 up to 128), so
    ''' a combined value such as 3, or any unknown code, yields an empty string.
    ''' </summary>
    Function GetReason(ByVal Reason As Short) As String
        GetReason = ""

        Select Case Reason
            Case 1
                GetReason = "Personnummer"
            Case 2
                GetReason = "Namn"
            Case 4
                GetReason = "Adress"
            Case 8
                GetReason = "Avliden"
            Case 16
                GetReason = "Inflyttad"
            Case 32
                GetReason = "Utflyttad"
            Case 64
                GetReason = "Administrativ"
            Case 128
                GetReason = "Via sök"
        End Select
    End Function
    ''' <summary>
    ''' Gives text for the ProcessResult codes written by InsertPatient (1), UpdatePatient (2) and
    ''' RejectAnnouncement (3). The 0 written back by the revert methods, and any other value, give
    ''' an empty string.
    ''' </summary>
    Function GetProcessResult(ByVal processResult As Short) As String
        GetProcessResult = ""
        Select Case processResult
            Case 1
                GetProcessResult = "Skapad"
            Case 2
                GetProcessResult = "Uppdaterad"
            Case 3
                GetProcessResult = "Avvisad"
        End Select
    End Function

    ''' <summary>
    ''' Looks up the place name for a postal code. With no matching row or a null name, the result
    ''' stays the empty string set before the check.
    ''' </summary>
    Function GetCity(ByVal PostalCode As String) As String

        On Error GoTo Err_Renamed
        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select poststedsnavn from postadresseregister where postnr = '" & SqlEsc(PostalCode) & "'"


        RsAN.Open(sSQL, AdoCon)

        GetCity = ""

        If Not RsAN.EOF Then
            If Not IsDBNull(RsAN.Fields("Poststedsnavn").Value) Then
                GetCity = RsAN.Fields("Poststedsnavn").Value
            End If
        End If

ErrorHandler:

        ' This label is reached on both the normal and the error path, so the recordset reference
        ' is released either way.
        RsAN = Nothing

        Exit Function


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCity", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' Overwrites Note for one announcement. Quotes in the note are doubled by SqlEsc, and a
    ''' Nothing note is stored as an empty string rather than NULL.
    ''' </summary>
    Sub UpdateAnnouncementNote(ByVal AnnouncementID As Integer, ByVal note As String)

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim result As Short
        sSQL = "Update Announcement set Note = '" & SqlEsc(note) & "' where announcementID = " & AnnouncementID
      


        AdoCon.Execute(sSQL, result)
ErrorHandler:

        Exit Sub


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in UpdateAnnouncementNote", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Sub

    ''' <summary>
    ''' Links the announcement to a patient. CheckNewPatient treats a Customer_ID of 0 or NULL as
    ''' not linked.
    ''' </summary>
    Sub UpdateAnnouncementCustomer_ID(ByVal AnnouncementID As Integer, ByVal Customer_ID As Integer)

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim result As Short
        sSQL = "Update Announcement set Customer_ID = " & Customer_ID & " where announcementID = " & AnnouncementID

        AdoCon.Execute(sSQL, result)
ErrorHandler:

        Exit Sub

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in UpdateAnnouncementCustomer_ID", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Sub
    ''' <summary>
    ''' Marks the announcement as handled without touching any patient: ProcessResult 3 plus the
    ''' employee, user and current time. Setting ProcessDate also drops it from the unprocessed
    ''' lists, which filter on ProcessDate is null.
    ''' </summary>
    Sub RejectAnnouncement(ByVal AnnouncementID As Integer)

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim result As Short
        sSQL = "Update Announcement set ProcessEmployee_ID = " & pubWID & ", ProcessUser_ID = " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ", ProcessDate = '" & Now & "', ProcessResult = 3 where announcementID = " & AnnouncementID

        AdoCon.Execute(sSQL, result)
ErrorHandler:

        Exit Sub


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in RejectAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Sub
    ''' <summary>
    ''' Returns a rejected announcement to the unprocessed state by clearing the stamps, setting
    ''' ProcessResult to 0 and removing Note. RevertUpdatedPatient ends with the same statement.
    ''' </summary>
    Private Sub RevertRejectedAnnouncement(ByVal AnnouncementID As Integer)

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim result As Short
        sSQL = "Update Announcement set ProcessEmployee_ID = null," _
         & " ProcessUser_ID = null, ProcessDate = null, ProcessResult = 0, Note = null where announcementID = " & AnnouncementID

        AdoCon.Execute(sSQL, result)
ErrorHandler:

        Exit Sub


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in RevertRejectedAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Sub
    ''' <summary>
    ''' Picks the undo step from the stored ProcessResult. 2 restores the patient from
    ''' CustomerHistory and 3 clears the rejection. 1 (created patient) or any other value leaves
    ''' everything as it is. A missing announcement makes the field read fail and ends in the error
    ''' message.
    ''' </summary>
    Sub RevertAnnouncement(ByVal AnnouncementID As Integer)
        Dim sSQL As String
        Dim result As Object
        Dim RsAN As ADODB.Recordset
        On Error GoTo Err_Renamed



        RsAN = New ADODB.Recordset
        sSQL = "select ProcessResult from Announcement where announcementID = " & AnnouncementID

        RsAN.Open(sSQL, AdoCon)
        result = RsAN.Fields("processResult").Value
        If result = 1 Then
            '----Created
			Exit Sub
        ElseIf result = 2 Then
            '----Updated
            RevertUpdatedPatient(AnnouncementID)
        ElseIf result = 3 Then
            '----Rejected
            RevertRejectedAnnouncement(AnnouncementID)
	    Else
		    '----Other Not Implemented
	    End If
        
ErrorHandler:
        Exit Sub
Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in RevertAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Sub


    ''' <summary>
    ''' Lists announcements processed between the two dates. It passes 00:00:00 for the first day
    ''' and 23:59:59 for the last so both days are covered in full. Unprocessed rows, with a null
    ''' ProcessDate, never match.
    ''' </summary>
    Function GetAnnouncementByDate(ByVal FromDate As Date, ByVal TomDate As Date) As ADODB.Recordset

        On Error GoTo Err_Renamed

      
        Dim RsAN As ADODB.Recordset
		Dim sSQL As String
		RsAN = New ADODB.Recordset
		sSQL = "select * from Announcement where ProcessDate between " & sqlDato(FromDate, False, "00:00:00") & " and " & sqlDato(TomDate, False, "23:59:59") & " order by BirthDate"
       
		RsAN.Open(sSQL, AdoCon)

		GetAnnouncementByDate = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetAnnouncementByDate", MsgBoxStyle.Critical, "Avisering")

        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Uses the same date range as GetAnnouncementByDate, narrowed by conditions joined with or
    ''' inside their own parenthesis. The date range therefore applies to every chosen condition,
    ''' not just the first.
    ''' </summary>
    Function GetAnnouncementByDateWithFilter(ByVal FromDate As Date, ByVal TomDate As Date, ByVal filter_Renamed As Short) As ADODB.Recordset

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        Dim sSQL, sWhere As String
        sWhere = ""

        sSQL = "select * from Announcement where (ProcessDate between " & sqlDato(FromDate, False, "00:00:00") & " and " & sqlDato(TomDate, False, "23:59:59") & ") and ("
        ' Filter 1 selects Reason1 16, 2 selects 32, 4 selects reasons 1, 2, 4 and 8, and 8
        ' selects ProcessType 1. If IsNumInBinVal accepts 1 and 4 for the filter, the text becomes
        ' "(Reason1 = 16 or Reason1 = 1 or Reason1 = 2 or Reason1 = 4 or Reason1 = 8 )".
        If IsNumInBinVal(filter_Renamed, 1) Then
            sWhere = sWhere & "Reason1 = 16 "
        End If
        If IsNumInBinVal(filter_Renamed, 2) Then
            ' The first condition added gets no leading "or" and each later one does, whichever
            ' combination of flags is chosen.
            If sWhere <> "" Then
                sWhere = sWhere & "or Reason1 = 32 "
            Else
                sWhere = sWhere & "Reason1 = 32 "
            End If
        End If
        If IsNumInBinVal(filter_Renamed, 4) Then
            If sWhere <> "" Then
                sWhere = sWhere & "or Reason1 = 1 or Reason1 = 2 or Reason1 = 4 or Reason1 = 8 "
            Else
                sWhere = sWhere & "Reason1 = 1 or Reason1 = 2 or Reason1 = 4 or Reason1 = 8 "
            End If
        End If
        If IsNumInBinVal(filter_Renamed, 8) Then
            If sWhere <> "" Then
                sWhere = sWhere & "or ProcessType = 1 "
            Else
                sWhere = sWhere & "ProcessType = 1 "
            End If
        End If

        sSQL = sSQL & sWhere & ") order by BirthDate"


        RsAN = New ADODB.Recordset


        RsAN.Open(sSQL, AdoCon)

        GetAnnouncementByDateWithFilter = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetAnnouncementByDateWithFilter", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function


	''' <summary>
	''' Derives a code from the third character of the four-character suffix: an even digit gives 2
	''' and an odd digit gives 1. A value of three characters or fewer, or a non-numeric third
	''' character, gives 0. For "1234" the third character is "3", which is odd, so the result is 1.
	''' </summary>
	Private Function SetSex(ByVal value As String) As Integer
		If (value.Length > 3) AndAlso (OPUS.General.Functions.IsInteger(value.Substring(2, 1))) Then
			If CInt(value.Substring(2, 1)) Mod 2 = 0 Then
				Return 2
			Else
				Return 1
			End If
		Else
			Return 0
		End If
	End Function

    ''' <summary>
    ''' Prepares a value for a quoted SQL literal by doubling each single quote, so "it's" becomes
    ''' "it''s". Nothing and DBNull become an empty string, which callers then write as ''.
    ''' </summary>
    Private Function SqlEsc(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Creates a patient for an announcement and marks the announcement as created (ProcessResult
    ''' 1), linking it through Customer_ID. The patient is saved by the web service call rather than
    ''' on AdoCon2, so the rollback covers only the announcement update.
    ''' </summary>
    Sub InsertPatient(ByVal AnnouncementID As Integer)

        On Error GoTo Err_Renamed


        Dim AdoCon2 As ADODB.Connection
        AdoCon2 = New ADODB.Connection
        AdoCon2.ConnectionString = AdoCon.ConnectionString
        AdoCon2.Open()
        AdoCon2.BeginTrans()

        Dim RsAN As ADODB.Recordset
        Dim RsCA As New ADODB.Recordset
        ' Read on AdoCon, outside the transaction. The announcement's values fill the new patient
        ' row below.
        RsAN = GetCurrentAnnouncement(AnnouncementID)
        Dim sSQL As String
        Dim CustomerID As Integer
		Dim result As Short

		Dim ds As DataSet
		Dim dr As DataRow

		' The returned dataset's Patient table supplies the column layout for a new row. The row
		' gets ActorID -1 before saving, and the key used afterwards is read back from the dataset
		' the save returns.
		ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(1, 0)
		dr = ds.Tables("Patient").NewRow
		dr("CustomerNo") = 0
		dr("BirthDate") = RsAN.Fields("BirthDate").Value
		' Only the last four characters are kept, since BirthDate holds the rest; UpdatePatient
		' later joins the two back into a full personal number.
		dr("PersonalNo") = Right(RsAN.Fields("PersonalNo").Value, 4)
		dr("Sex") = SetSex(dr("PersonalNo").ToString.Trim)
		dr("Address1") = RsAN.Fields("Address1").Value
		dr("Address2") = RsAN.Fields("Address2").Value
		dr("FirstName") = RsAN.Fields("FirstName").Value
		dr("LastName") = RsAN.Fields("LastName").Value
		dr("PostalCode") = RsAN.Fields("PostalCode").Value
		dr("RegDate") = System.DateTime.Now
		dr("OrthoActive") = 0
		dr("Protected") = 0
		dr("CreationType") = OPUS.Main.ActorCreationType.UserDefined
		dr("Active") = 1
		dr("OrthoRetention") = 0
		dr("ActorID") = -1
		dr("HaveNBActor") = 0
		dr("AnaesthesiaWanted") = 0
		dr("NBHealth") = 0
		dr("OrthoRecord") = 0
		dr("SMS") = 0
		dr("SpecialDisease") = 0

		ds.Tables("Patient").Rows.Add(dr)

		ds = OPUS.Global.OpusGlobal.Instance().MainWebService.SavePatientDynamic(ds, True, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID)
		' If the save returns no Patient rows, CustomerID stays 0 and the announcement is still
		' marked as created, with Customer_ID 0.
		If ds.Tables("Patient").Rows.Count Then
			CustomerID = ds.Tables("Patient").Rows(0)("ActorID")
		End If

		' Uses the same stamping as RejectAnnouncement, but with ProcessResult 1 and the new
		' patient linked through Customer_ID.
		sSQL = "Update Announcement set Customer_ID = " & CustomerID & ", ProcessEmployee_ID = " & pubWID & ", ProcessUser_ID = " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ", ProcessDate = '" & Now & "', ProcessResult = 1 where announcementID = " & AnnouncementID
		AdoCon2.Execute(sSQL, result)

		AdoCon2.CommitTrans()
        
ErrorHandler:

        RsAN = Nothing
        RsCA = Nothing
        ' This runs after both success and error. The connection is closed only when its State is
        ' 1 (open).
        If Not AdoCon2 Is Nothing AndAlso AdoCon2.State = 1 Then AdoCon2.Close()
        AdoCon2 = Nothing

        Exit Sub


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in InsertPatient", MsgBoxStyle.Critical, "Avisering")
        ' Rolls back only when the connection is open. If the failure came from opening it, there
        ' is no transaction to undo.
        If (AdoCon2.State = 1) Then
            AdoCon2.RollbackTrans()
        End If
        Resume ErrorHandler
    End Sub

    ''' <summary>
    ''' Returns CustomerNo for an actor id, or 0 when there is no row or the value is null. To
    ''' callers, 0 means not found.
    ''' </summary>
    Function GetPatientNo(ByVal PID As Integer) As Integer

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        RsAN = New ADODB.Recordset
        Dim sSQL As String

        sSQL = "select CustomerNo from CustomerActor where ActorID = " & PID
        RsAN.Open(sSQL, AdoCon)

        If Not RsAN.EOF Then
            If Not IsDBNull(RsAN.Fields("CustomerNo").Value) Then
                GetPatientNo = RsAN.Fields("CustomerNo").Value
            Else
                GetPatientNo = 0
            End If
        Else
            GetPatientNo = 0
        End If

ErrorHandler:

        RsAN = Nothing

        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetPatientNo", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Splits a personal number into the birth date and last four characters that Customer is
    ''' queried on. The first eight characters YYYYMMDD become "YYYY-MM-DD", and Right takes the
    ''' trailing four, so both "YYYYMMDDNNNN" and "YYYYMMDD-NNNN" work. Returns 0 when nothing
    ''' matches.
    ''' </summary>
    Function GetPatientNoFromPersonalNo(ByVal PersonalNo As String) As Integer

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        Dim PNr As String
        Dim BDate As String
        PNr = Right(PersonalNo, 4)
        BDate = Left(PersonalNo, 4) & "-" & Mid(PersonalNo, 5, 2) & "-" & Mid(PersonalNo, 7, 2)
        RsAN = New ADODB.Recordset

        sSQL = "select CustomerNo from Customer where BirthDate = '" & SqlEsc(BDate) & "' and PersonalNo = '" & SqlEsc(PNr) & "'"
        RsAN.Open(sSQL, AdoCon)

        If Not RsAN.EOF Then
            If Not IsDBNull(RsAN.Fields("CustomerNo").Value) Then
                GetPatientNoFromPersonalNo = RsAN.Fields("CustomerNo").Value
            Else
                GetPatientNoFromPersonalNo = 0
            End If
        Else
            GetPatientNoFromPersonalNo = 0
        End If

ErrorHandler:

        RsAN = Nothing

        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetPatientNoFromPersonalNo", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
	''' <summary>
	''' Uses the same split as GetPatientNoFromPersonalNo, but searches MainActor rows with
	''' ActorType 1 and returns ActorID. It returns 0 when nothing matches, and PatientExist depends
	''' on that 0.
	''' </summary>
	Function GetPatientIDFromPersonalNo(ByVal PersonalNo As String) As Integer

		On Error GoTo Err_Renamed

		Dim RsAN As ADODB.Recordset
		Dim sSQL As String
		Dim PNr As String
		Dim BDate As String
		PNr = Right(PersonalNo, 4)
		BDate = Left(PersonalNo, 4) & "-" & Mid(PersonalNo, 5, 2) & "-" & Mid(PersonalNo, 7, 2)
		RsAN = New ADODB.Recordset

		sSQL = "select ActorID from MainActor where ActorType = 1 AND BirthDate = '" & SqlEsc(BDate) & "' and PersonalNo = '" & SqlEsc(PNr) & "'"
		RsAN.Open(sSQL, AdoCon)

		If Not RsAN.EOF Then
			If Not IsDBNull(RsAN.Fields("ActorID").Value) Then
				GetPatientIDFromPersonalNo = RsAN.Fields("ActorID").Value
			Else
				GetPatientIDFromPersonalNo = 0
			End If
		Else
			GetPatientIDFromPersonalNo = 0
		End If

ErrorHandler:

		RsAN = Nothing

		Exit Function

Err_Renamed:
		MsgBox(Err.Number & " " & ErrorToString() & " in GetPatientIDFromPersonalNo", MsgBoxStyle.Critical, "Avisering")
		Resume ErrorHandler
	End Function
	''' <summary>
	''' True when the announcement is not yet linked to a patient (Customer_ID NULL or 0). A missing
	''' announcement gives False.
	''' </summary>
	Function CheckNewPatient(ByVal AnnouncementID As Integer) As Boolean

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        RsAN = GetCurrentAnnouncement(AnnouncementID)
        If Not RsAN.EOF Then
            If IsDBNull(RsAN.Fields("Customer_ID").Value) OrElse RsAN.Fields("Customer_ID").Value = 0 Then
                CheckNewPatient = True
            Else
                CheckNewPatient = False
            End If
        Else
            CheckNewPatient = False
        End If

ErrorHandler:

        RsAN = Nothing

        Exit Function


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in CheckNewPatient", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' True only when ProcessResult is 1. A null result or a missing announcement leaves the
    ''' default, False.
    ''' </summary>
    Function CheckCreated(ByVal AnnouncementID As Integer) As Boolean

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        RsAN = GetCurrentAnnouncement(AnnouncementID)
        If Not RsAN.EOF Then
            If Not IsDBNull(RsAN.Fields("processResult").Value) Then
                If RsAN.Fields("processResult").Value = 1 Then
                    CheckCreated = True
                Else
                    CheckCreated = False
                End If
            Else
                CheckCreated = False
            End If
        End If

ErrorHandler:
        RsAN = Nothing
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in CheckCreated", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Works like CheckCreated, but for ProcessResult 2.
    ''' </summary>
    Function CheckUpdated(ByVal AnnouncementID As Integer) As Boolean

        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        RsAN = GetCurrentAnnouncement(AnnouncementID)
        If Not RsAN.EOF Then
            If Not IsDBNull(RsAN.Fields("processResult").Value) Then
                If RsAN.Fields("processResult").Value = 2 Then
                    CheckUpdated = True
                Else
                    CheckUpdated = False
                End If
            Else
                CheckUpdated = False
            End If
        End If

ErrorHandler:
        RsAN = Nothing

        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in CheckUpdated", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' Returns the CustomerHistory rows written for an announcement: the values the patient had
    ''' before UpdatePatient or UpdatePatientFromMaster changed them.
    ''' </summary>
    Function GetCurrentHistory(ByVal AnnouncementID As Integer) As ADODB.Recordset

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim rsHistory As New ADODB.Recordset

        sSQL = "select * from CustomerHistory where [Announcement_ID] = " & AnnouncementID

        rsHistory.Open(sSQL, AdoCon)

        GetCurrentHistory = rsHistory

ErrorHandler:

        Exit Function


Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCurrentHistory", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' Applies an announcement to its linked patient inside one transaction on AdoCon2. It first
    ''' copies the patient's current values into CustomerHistory, then changes MainActor, Address or
    ''' PatientActor according to Reason1, then stamps ProcessResult 2. The copy must come first
    ''' because RevertUpdatedPatient restores from it. On an error it rolls back and returns False
    ''' without a message.
    ''' </summary>
    Function UpdatePatient(ByVal AnnouncementID As Integer) As Boolean

        On Error GoTo Err_Renamed

        Dim AdoCon2 As ADODB.Connection
        Dim RsAN, rsMainActor As ADODB.Recordset
        Dim rsCustomerHistory As New ADODB.Recordset

        ' Read on AdoCon. Customer_ID from this row selects the patient, so the announcement must
        ' already be linked.
        RsAN = GetCurrentAnnouncement(AnnouncementID)

        AdoCon2 = New ADODB.Connection
        AdoCon2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        AdoCon2.ConnectionString = AdoCon.ConnectionString
        AdoCon2.Open()
        AdoCon2.BeginTrans()

        rsMainActor = New ADODB.Recordset
        ' The patient is read on AdoCon2, so the values copied to history come from the connection
        ' that runs the updates.
        rsMainActor.Open("Select * from Patient where ActorID = " & RsAN.Fields("Customer_ID").Value, AdoCon2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' The condition CustomerHistoryID = 0 serves only to open an updatable recordset with the
        ' table's columns for AddNew.
        rsCustomerHistory.Open("Select * from CustomerHistory where CustomerHistoryID = 0", AdoCon2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        rsCustomerHistory.AddNew()
        rsCustomerHistory.Fields("Announcement_ID").Value = AnnouncementID
        rsCustomerHistory.Fields("Customer_ID").Value = RsAN.Fields("Customer_ID").Value
        ' Rebuilds the full personal number as the birth date without dashes, a dash, then the
        ' four stored characters. RevertUpdatedPatient later cuts this layout apart with Left and
        ' Mid.
        rsCustomerHistory.Fields("PersonalNo").Value = Replace(rsMainActor.Fields("BirthDate").Value, "-", "") & "-" & rsMainActor.Fields("PersonalNo").Value
        rsCustomerHistory.Fields("FirstName").Value = rsMainActor.Fields("FirstName").Value
        rsCustomerHistory.Fields("LastName").Value = rsMainActor.Fields("LastName").Value
        If Not IsDBNull(rsMainActor.Fields("Address1").Value) Then
            rsCustomerHistory.Fields("Address1").Value = rsMainActor.Fields("Address1").Value
        End If
        If Not IsDBNull(rsMainActor.Fields("Address2").Value) Then
            rsCustomerHistory.Fields("Address2").Value = rsMainActor.Fields("Address2").Value
        End If
        If Not IsDBNull(rsMainActor.Fields("PostalCode").Value) Then
            rsCustomerHistory.Fields("PostalCode").Value = rsMainActor.Fields("PostalCode").Value
        End If
        ' Deceased records only whether RegDeceased was set, not its date. RevertUpdatedPatient
        ' uses it to keep or clear RegDeceased.
        If Not IsDBNull(rsMainActor.Fields("RegDeceased").Value) Then
            rsCustomerHistory.Fields("Deceased").Value = 1
        Else
            rsCustomerHistory.Fields("Deceased").Value = 0
        End If

        rsCustomerHistory.Update()

        Dim sSQL As String = ""
        Dim result As Short
        '-----Check Reason-----
        Select Case RsAN.Fields("Reason1").Value
            ' Reason 1 replaces the birth date and the last four characters of the personal
            ' number. Every MainActor update in these branches also sets RevDate to the current
            ' time.
            Case 1
                '----Personal Number changed-----
                sSQL = "UPDATE MainActor SET "
                sSQL = sSQL & " BirthDate = '" & RsAN.Fields("BirthDate").Value & "'"
                sSQL = sSQL & ", PersonalNo = '" & SqlEsc(Right(RsAN.Fields("PersonalNo").Value, 4)) & "'"
                sSQL = sSQL & ", RevDate = '" & Date.Now & "'"
                sSQL = sSQL & " WHERE ActorID = " & RsAN.Fields("Customer_ID").Value
                AdoCon2.Execute(sSQL, result)
            Case 2
                '----Name changed-----
                sSQL = "UPDATE MainActor SET "
                sSQL = sSQL & " FirstName = '" & SqlEsc(RsAN.Fields("FirstName").Value) & "'"
                sSQL = sSQL & ", LastName = '" & SqlEsc(RsAN.Fields("LastName").Value) & "'"
                sSQL = sSQL & ", RevDate = '" & Date.Now & "'"
                sSQL = sSQL & " WHERE ActorID = " & RsAN.Fields("Customer_ID").Value
                AdoCon2.Execute(sSQL, result)
            ' Address reasons change only the priority 1 address row, and only with the fields the
            ' announcement fills. These are non-empty address lines, formatted by StorForsta, and
            ' a postal code that is numeric and above 0, written without quotes. When none is
            ' present nothing is updated, RevDate included.
            Case 4, 16, 32 '----Address changed, inflyttad,utflyttad-----
                If RsAN.Fields("Address1").Value <> "" Then
                    sSQL = sSQL & " Address1 = '" & SqlEsc(StorForsta(RsAN.Fields("Address1").Value)) & "'"
                End If
                If IkkeNull((RsAN.Fields("Address2").Value)) <> "" Then
                    ' A comma goes before a field only when an earlier field was added, so
                    ' Address2 alone produces no leading comma.
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " Address2 = '" & SqlEsc(StorForsta(RsAN.Fields("Address2").Value)) & "'"
                End If
                If IsNumeric(RsAN.Fields("PostalCode").Value) And Val(RsAN.Fields("PostalCode").Value) > 0 Then
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " PostalCode = " & RsAN.Fields("PostalCode").Value
                End If
                If Not sSQL.Length = 0 Then
                    sSQL = "UPDATE Address SET " & sSQL & " WHERE Priority = 1 "
                    sSQL = sSQL & " AND Actor_ID = " & RsAN.Fields("Customer_ID").Value
                    AdoCon2.Execute(sSQL, result)
                    sSQL = "UPDATE MainActor SET RevDate = '" & Date.Now & "'"
                    sSQL = sSQL & " WHERE ActorID = " & RsAN.Fields("Customer_ID").Value
                    AdoCon2.Execute(sSQL, result)
                End If
            ' Sets the death registration date to now only when none is recorded, so a repeated
            ' announcement keeps the first date.
            Case 8
                '----Deceased -----
                sSQL = "UPDATE PatientActor SET "
                sSQL = sSQL & " RegDeceased = '" & Date.Now & "'"
                sSQL = sSQL & " WHERE RegDeceased IS NULL "
                sSQL = sSQL & " AND ActorID = " & RsAN.Fields("Customer_ID").Value
                AdoCon2.Execute(sSQL, result)
                sSQL = "UPDATE MainActor SET RevDate = '" & Date.Now & "'"
                sSQL = sSQL & " WHERE ActorID = " & RsAN.Fields("Customer_ID").Value
                AdoCon2.Execute(sSQL, result)
            Case 64
                '----Administrative error-----
                'Check FirstName before we update MainActor
                If (InStr((RsAN.Fields("FirstName").Value), (rsMainActor.Fields("FirstName").Value), CompareMethod.Binary) = 0) Then
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " FirstName = '" & SqlEsc(RsAN.Fields("FirstName").Value) & "'"
                End If
                sSQL = sSQL & If(sSQL.Length = 0, "", ",") & " LastName = '" & SqlEsc(RsAN.Fields("LastName").Value) & "'"
                sSQL = sSQL & ", RevDate = '" & Date.Now & "'"
                ' After LastName and RevDate have been appended the text is never empty, so the
                ' MainActor update always runs for this reason.
                If Not sSQL.Length = 0 Then
                    sSQL = "UPDATE MainActor SET " & sSQL
                    sSQL = sSQL & " WHERE ActorID = " & RsAN.Fields("Customer_ID").Value
                    AdoCon2.Execute(sSQL, result)
                End If
                ' The address part starts again from an empty string. Unlike the address reasons
                ' above, the values are written as given, without StorForsta.
                sSQL = ""
                If RsAN.Fields("Address1").Value <> "" Then
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " Address1 = '" & SqlEsc(RsAN.Fields("Address1").Value) & "'"
                End If
                If RsAN.Fields("Address2").Value <> "" Then
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " Address2 = '" & SqlEsc(RsAN.Fields("Address2").Value) & "'"
                End If
                If IsNumeric(RsAN.Fields("PostalCode").Value) And Val(RsAN.Fields("PostalCode").Value) > 0 Then
                    If Not sSQL.Length = 0 Then
                        sSQL = sSQL & ","
                    End If
                    sSQL = sSQL & " PostalCode = " & RsAN.Fields("PostalCode").Value
                End If
                If Not sSQL.Length = 0 Then
                    sSQL = "UPDATE Address SET " & sSQL
                    sSQL = sSQL & " WHERE Priority = 1 AND Actor_ID = " & RsAN.Fields("Customer_ID").Value
                    AdoCon2.Execute(sSQL, result)
                End If
        End Select

        ' This is reached for every Reason1, including codes with no branch above. The history row
        ' and the ProcessResult 2 stamp are therefore written even when no patient field changed.
        sSQL = "Update Announcement set ProcessEmployee_ID = " & pubWID & ", ProcessUser_ID = " & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ", ProcessDate = '" & Now & "', ProcessResult = 2 where announcementID = " & AnnouncementID

        AdoCon2.Execute(sSQL, result)
        AdoCon2.CommitTrans()
        UpdatePatient = True

ErrorHandler:

        RsAN = Nothing
        rsMainActor = Nothing
        rsCustomerHistory = Nothing
        If Not AdoCon2 Is Nothing AndAlso AdoCon2.State = 1 Then AdoCon2.Close()
        AdoCon2 = Nothing

        Exit Function


Err_Renamed:

        If (AdoCon2.State = 1) Then
            AdoCon2.RollbackTrans()
        End If
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Returns all announcements linked to one patient id, with no ORDER BY.
    ''' </summary>
    Function GetCustomerAnnouncement(ByVal Customer_ID As Integer) As ADODB.Recordset

        On Error GoTo Err_Renamed


        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where Customer_ID = " & Customer_ID

        RsAN.Open(sSQL, AdoCon)

        GetCustomerAnnouncement = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCustomerAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' Matches the personal number both as given and with its dashes removed, so dashed and
    ''' undashed stored values both match.
    ''' </summary>
    Function GetCustomerAnnouncementByPersonalNo(ByVal PersonalNo As String) As ADODB.Recordset

        On Error GoTo Err_Renamed


        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from Announcement where personalNo = '" & SqlEsc(PersonalNo) & "' or personalNo = '" & SqlEsc(Replace(PersonalNo, "-", "")) & "'"
        RsAN.Open(sSQL, AdoCon)

        GetCustomerAnnouncementByPersonalNo = RsAN

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in GetCustomerAnnouncementByPersonalNo", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    ''' <summary>
    ''' True when GlobalSettings has any row with kode 1; the row's other columns are not read.
    ''' RunSearch does the same for kode 2.
    ''' </summary>
    Function RunAnnouncement() As Boolean

        On Error GoTo Err_Renamed
        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from GlobalSettings where [kode] = 1"
        RsAN.Open(sSQL, AdoCon)


        If Not RsAN.EOF Then
            RunAnnouncement = True
        Else
            RunAnnouncement = False
        End If

ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in RunAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function
    Function RunSearch() As Boolean

        On Error GoTo Err_Renamed


        Dim RsAN As ADODB.Recordset
        Dim sSQL As String
        RsAN = New ADODB.Recordset
        sSQL = "select * from GlobalSettings where [kode] = 2"
        RsAN.Open(sSQL, AdoCon)


        If Not RsAN.EOF Then
            RunSearch = True
        Else
            RunSearch = False
        End If


ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in RunSearch", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' Undoes UpdatePatient from the CustomerHistory copy in one transaction. It restores the birth
    ''' date, personal number, non-null names, the stored priority 1 address fields and the death
    ''' registration. It then deletes the copy and returns the announcement to the unprocessed
    ''' state. Every stored field is restored, whatever the original reason was. With no history row
    ''' the first field read fails, the transaction is rolled back and the message is shown.
    ''' </summary>
    Function RevertUpdatedPatient(ByVal AnnouncementID As Integer) As Boolean

        On Error GoTo Err_Renamed

        Dim AdoCon2 As New ADODB.Connection
        Dim rsCustomerHistory As New ADODB.Recordset
        AdoCon2.ConnectionString = AdoCon.ConnectionString
        AdoCon2.Open()
        AdoCon2.BeginTrans()

        Dim sSQL As String = ""
        Dim result As Short
        ' A dynamic, optimistic cursor lets the row be deleted through this recordset at the end.
        ' Only the first matching row is used.
        rsCustomerHistory.Open("Select * from CustomerHistory where Announcement_ID = " & AnnouncementID, AdoCon2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        '----Personal Number changed-----
        sSQL = "UPDATE MainActor SET "
        ' Cuts the stored "YYYYMMDD-NNNN" apart: characters 1-4, 5-6 and 7-8 form "YYYY-MM-DD",
        ' and the last four characters become PersonalNo.
        sSQL = sSQL & " BirthDate = '" & SqlEsc(Left(rsCustomerHistory.Fields("PersonalNo").Value, 4) & "-" & Mid(rsCustomerHistory.Fields("PersonalNo").Value, 5, 2) & "-" & Mid(rsCustomerHistory.Fields("PersonalNo").Value, 7, 2)) & "'"
        sSQL = sSQL & ", PersonalNo = '" & SqlEsc(Right(rsCustomerHistory.Fields("PersonalNo").Value, 4)) & "'"
        If Not IsDBNull(rsCustomerHistory.Fields("FirstName").Value) Then
            sSQL = sSQL & ", FirstName = '" & SqlEsc(rsCustomerHistory.Fields("FirstName").Value) & "'"
        End If
        If Not IsDBNull(rsCustomerHistory.Fields("LastName").Value) Then
            sSQL = sSQL & ", LastName = '" & SqlEsc(rsCustomerHistory.Fields("LastName").Value) & "'"
        End If
        sSQL = sSQL & ", RevDate = '" & Date.Now & "'"
        sSQL = sSQL & " WHERE ActorID = " & rsCustomerHistory.Fields("Customer_ID").Value
        AdoCon2.Execute(sSQL, result)

        '----Address changed-----
        sSQL = ""
        If Not IsDBNull(rsCustomerHistory.Fields("Address1").Value) Then
            sSQL = sSQL & " Address1 = '" & SqlEsc(StorForsta(rsCustomerHistory.Fields("Address1").Value)) & "'"
        End If
        If Not IsDBNull(rsCustomerHistory.Fields("Address2").Value) Then
            If Not sSQL.Length = 0 Then
                sSQL = sSQL & ","
            End If
            sSQL = sSQL & " Address2 = '" & SqlEsc(StorForsta(rsCustomerHistory.Fields("Address2").Value)) & "'"
        End If
        If IsNumeric(rsCustomerHistory.Fields("PostalCode").Value) And Val(rsCustomerHistory.Fields("PostalCode").Value) > 0 Then
            If Not sSQL.Length = 0 Then
                sSQL = sSQL & ","
            End If
            sSQL = sSQL & " PostalCode = " & rsCustomerHistory.Fields("PostalCode").Value
        End If
        If Not sSQL.Length = 0 Then
            sSQL = "UPDATE Address SET " & sSQL & " WHERE Priority = 1 "
            sSQL = sSQL & " AND Actor_ID = " & rsCustomerHistory.Fields("Customer_ID").Value
            AdoCon2.Execute(sSQL, result)
        End If
        '----Check Deceased-----
        sSQL = "UPDATE PatientActor SET "
        ' When the copy says deceased, RegDeceased is set to itself and keeps its current date.
        ' Otherwise it is cleared to NULL.
        sSQL = sSQL & " RegDeceased = " & IIf(CBool(rsCustomerHistory.Fields("Deceased").Value), "RegDeceased", "NULL")
        sSQL = sSQL & " WHERE ActorID = " & rsCustomerHistory.Fields("Customer_ID").Value
        AdoCon2.Execute(sSQL, result)
        ' The copy is removed inside the same transaction, so a rollback keeps it available for
        ' another attempt.
        rsCustomerHistory.Delete()
        sSQL = "Update Announcement set ProcessEmployee_ID = null," _
        & " ProcessUser_ID = null, ProcessDate = null, ProcessResult = 0, Note = null where announcementID = " & AnnouncementID

        AdoCon2.Execute(sSQL, result)
        AdoCon2.CommitTrans()

ErrorHandler:

        rsCustomerHistory = Nothing
        If Not AdoCon2 Is Nothing AndAlso AdoCon2.State = 1 Then AdoCon2.Close()
        AdoCon2 = Nothing


        Exit Function

Err_Renamed:

        If (AdoCon2.State = 1) Then
            AdoCon2.RollbackTrans()
        End If
        MsgBox(Err.Number & " " & ErrorToString() & " in RevertUpdatedPatient", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

    ''' <summary>
    ''' True when another announcement for the same personal number, dashed or not, has a later
    ''' ProcessDate. The announcement itself never matches, because the comparison is strict.
    ''' </summary>
    Function ExistNewerAnnouncement(ByVal AnnouncementID As Integer) As Boolean
        Dim RsAN2 As New ADODB.Recordset
        On Error GoTo Err_Renamed

        Dim RsAN As ADODB.Recordset
        RsAN = GetCurrentAnnouncement(AnnouncementID)
        Dim sSQL As String
        sSQL = "select * from Announcement where (PersonalNo = '" & SqlEsc(RsAN.Fields("PersonalNo").Value) & "' or PersonalNo = '" & SqlEsc(Replace(RsAN.Fields("PersonalNo").Value, "-", "")) & "' ) and ProcessDate > '" & RsAN.Fields("ProcessDate").Value & "'"
        RsAN2.Open(sSQL, AdoCon)

        If Not RsAN2.EOF Then
            ExistNewerAnnouncement = True
        Else
            ExistNewerAnnouncement = False
        End If
ErrorHandler:
        Exit Function

Err_Renamed:
        MsgBox(Err.Number & " " & ErrorToString() & " in ExistNewerAnnouncement", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function

	''' <summary>
	''' Uses the actor id as a truth value: any non-zero id means the person exists, and 0 (not
	''' found or error) means not.
	''' </summary>
	Public Function PatientExist(ByVal PersonalNo As String) As Boolean
		If GetPatientIDFromPersonalNo(PersonalNo) Then
			Return True
		End If
		Return False
    End Function

    ''' <summary>
    ''' Records given master data as an already processed announcement with Reason1 128 and
    ''' ProcessType 2, in one transaction on AdoCon2. For an existing patient it writes
    ''' ProcessResult 2, copies the old values to CustomerHistory and overwrites the names and the
    ''' priority 1 address. Otherwise it creates the patient through the web service and writes
    ''' ProcessResult 1. Returns the actor id, or 0 on error.
    ''' </summary>
    Public Function UpdatePatientFromMaster(ByVal CompanyID As Integer, ByVal PersonalNo As String, ByVal FirstName As String, ByVal LastName As String, ByVal Address As String, ByVal PostalCode As String, ByVal City As String) As Integer

        Dim AdoCon2 As ADODB.Connection
        Dim rsMainActor As ADODB.Recordset
        Dim ErsNr As Integer
        Dim sSQL As String
        Dim result As Short
        Dim sBDate, sFName, sLName, sAddress1, sAddress2, sPostalCode, sCity As String
        Dim bDec As Byte
        Dim dNow As Date
        sBDate = ""
        sFName = ""
        sLName = ""
        sAddress1 = ""
        sAddress2 = ""
        sCity = ""

        On Error GoTo Err_Renamed

        ' The timestamp is taken once, so the announcement's dates and the history RegDate all
        ' hold the same value.
        dNow = Now

        AdoCon2 = New ADODB.Connection
        AdoCon2.ConnectionString = AdoCon.ConnectionString
        AdoCon2.Open()
        AdoCon2.BeginTrans()

        ' The existence check and the id lookup run on AdoCon, outside the transaction. The id
        ' read here becomes both Customer_ID and the history key.
        If PatientExist(PersonalNo) Then
            ErsNr = GetPatientIDFromPersonalNo(PersonalNo)
            ' BirthDate is cut from the first eight characters, while PersonalNo is stored exactly
            ' as given, dashed or not.
            sSQL = "Insert into Announcement (Company_ID,Customer_ID,ProcessEmployee_ID,ProcessUser_ID,ProcessDate, ProcessType,ProcessResult,RegDate,AnnouncementDate,Reason1,BirthDate,PersonalNo,FirstName,LastName,Address1,City,PostalCode)"
            sSQL = sSQL & "VALUES (" & CompanyID & "," & ErsNr & "," & pubWID & "," & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ",'" & dNow & "',2,2,'" & dNow & "','" & dNow & "'," & 128 & ",'" & SqlEsc(Left(PersonalNo, 4) & "-" & Mid(PersonalNo, 5, 2) & "-" & Mid(PersonalNo, 7, 2)) & "','" & SqlEsc(PersonalNo) & "','" & SqlEsc(FirstName) & "','" & SqlEsc(LastName) & "','" & SqlEsc(Address) & "','" & SqlEsc(City) & "','" & SqlEsc(PostalCode) & "')"

            AdoCon2.Execute(sSQL, result)

			Dim iAnnouncementID As Integer
			' The new announcement's key is read with @@Identity on the same connection straight
			' after the insert. It must come before the history insert, which needs that key and
			' could change @@Identity.
			iAnnouncementID = sqlGet("Select @@Identity", False, AdoCon2)

            rsMainActor = New ADODB.Recordset

            sSQL = "Select * from Patient where ActorID = " & ErsNr

            rsMainActor.Open(sSQL, AdoCon2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not IsDBNull(rsMainActor.Fields("BirthDate").Value) Then
                ' Uses the same "YYYYMMDD-NNNN" layout as UpdatePatient, so RevertUpdatedPatient
                ' can restore this copy too. sPostalCode has no initial value; if it stays unset,
                ' SqlEsc writes it as ''.
                sBDate = Replace(rsMainActor.Fields("BirthDate").Value, "-", "") & "-" & rsMainActor.Fields("PersonalNo").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("FirstName").Value) Then
                sFName = rsMainActor.Fields("FirstName").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("LastName").Value) Then
                sLName = rsMainActor.Fields("LastName").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("Address1").Value) Then
                sAddress1 = rsMainActor.Fields("Address1").Value
            End If
            If Not IsDBNull(rsMainActor.Fields("Address2").Value) Then
                sAddress2 = rsMainActor.Fields("Address2").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("PostalCode").Value) Then
                sPostalCode = rsMainActor.Fields("PostalCode").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("City").Value) Then
                sCity = rsMainActor.Fields("City").Value
            End If

            If Not IsDBNull(rsMainActor.Fields("RegDeceased").Value) Then
                bDec = 1
            Else
                bDec = 0
            End If

            sSQL = "Insert into CustomerHistory (Announcement_ID,Customer_ID,PersonalNo,FirstName,LastName,Address1,Address2,PostalCode,City,Deceased, RegDate)"
            sSQL = sSQL & "VALUES (" & iAnnouncementID & "," & ErsNr & ",'" & SqlEsc(sBDate) & "','" & SqlEsc(sFName) & "','" & SqlEsc(sLName) & "','" & SqlEsc(sAddress1) & "','" & SqlEsc(sAddress2) & "','" & SqlEsc(sPostalCode) & "','" & SqlEsc(sCity) & "'," & bDec & ",'" & dNow & "')"

            AdoCon2.Execute(sSQL, result)

            ' Only the names and the priority 1 address are overwritten; birth date and personal
            ' number stay as stored.
            sSQL = "Update MainActor SET FirstName = '" & SqlEsc(FirstName) & "',LastName = '" & SqlEsc(LastName) & "' Where ACtorID = " & ErsNr

            AdoCon2.Execute(sSQL, result)

            ' Only Address1 is replaced, so Address2 keeps its old value even though it was copied
            ' to the history.
            sSQL = "Update Address SET Address1 = '" & SqlEsc(Address) & "',PostalCode = '" & SqlEsc(PostalCode) & "',City = '" & SqlEsc(City) & "' Where Priority = 1 AND Actor_ID = " & ErsNr

            AdoCon2.Execute(sSQL, result)


        Else
			Dim ppr As DataRow
			Dim ds As DataSet

			' Follows the same new-row pattern as InsertPatient, but filled from the parameters.
			' The birth date comes from the first eight characters, and PersonalNo keeps the last
			' four.
			ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(1, 0)
			ppr = ds.Tables("Patient").NewRow
			ppr("CustomerNo") = 0
			ppr("BirthDate") = Left(PersonalNo, 4) & "-" & Mid(PersonalNo, 5, 2) & "-" & Mid(PersonalNo, 7, 2)
			ppr("PersonalNo") = Right(PersonalNo, 4)
			ppr("Address1") = Address
			ppr("FirstName") = FirstName
			ppr("LastName") = LastName
			ppr("PostalCode") = PostalCode
			ppr("City") = City
			ppr("RegDate") = dNow
			ppr("OrthoActive") = 0
			ppr("Protected") = 0
			ppr("CreationType") = OPUS.Main.ActorCreationType.UserDefined
			ppr("Active") = 1
			ppr("OrthoRetention") = 0
			ppr("ActorID") = -1
			ppr("HaveNBActor") = 0
			ppr("AnaesthesiaWanted") = 0
			ppr("NBHealth") = 0
			ppr("OrthoRecord") = 0
			ppr("SMS") = 0
			ppr("SpecialDisease") = 0
			ppr("Sex") = SetSex(ppr("PersonalNo").ToString.Trim)

			ds.Tables("Patient").Rows.Add(ppr)

			ds = OPUS.Global.OpusGlobal.Instance().MainWebService.SavePatientDynamic(ds, True, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID)
			' With no rows returned ErsNr stays 0, and the announcement is inserted with
			' Customer_ID 0.
			If ds.Tables("Patient").Rows.Count Then
				ErsNr = ds.Tables("Patient").Rows(0)("ActorID")
			End If

            sSQL = "Insert into Announcement (Company_ID,Customer_ID,ProcessEmployee_ID,ProcessUser_ID,ProcessDate, ProcessType,ProcessResult,RegDate,AnnouncementDate,Reason1,BirthDate,PersonalNo,FirstName,LastName,Address1,City,PostalCode)"
            sSQL = sSQL & "VALUES (" & CompanyID & "," & ErsNr & "," & pubWID & "," & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID & ",'" & dNow & "',2,1,'" & dNow & "','" & dNow & "'," & 128 & ",'" & SqlEsc(Left(PersonalNo, 4) & "-" & Mid(PersonalNo, 5, 2) & "-" & Mid(PersonalNo, 7, 2)) & "','" & SqlEsc(PersonalNo) & "','" & SqlEsc(FirstName) & "','" & SqlEsc(LastName) & "','" & SqlEsc(Address) & "','" & SqlEsc(City) & "','" & SqlEsc(PostalCode) & "')"

            AdoCon2.Execute(sSQL, result)
        End If

        AdoCon2.CommitTrans()

        UpdatePatientFromMaster = ErsNr

ErrorHandler:

        ' rsMainActor is opened only in the existing-patient branch, so it is closed only when it
        ' exists and is open.
        If Not rsMainActor Is Nothing AndAlso rsMainActor.State = 1 Then rsMainActor.Close()
        rsMainActor = Nothing
        If Not AdoCon2 Is Nothing AndAlso AdoCon2.State = 1 Then AdoCon2.Close()
        AdoCon2 = Nothing

        Exit Function


Err_Renamed:
        If (AdoCon2.State = 1) Then
            AdoCon2.RollbackTrans()
        End If
        MsgBox(Err.Number & " " & ErrorToString() & " in UpdatePatientFromMaster", MsgBoxStyle.Critical, "Avisering")
        Resume ErrorHandler
    End Function


	''' <summary>
	''' Normalizes spacing and capitals. Runs of spaces shrink to one, and the text is lowercased
	''' except the first letter and the letters after the first two spaces; the letters after the
	''' first two hyphens are then capitalized. "storgatan  12b" becomes "Storgatan 12b",
	''' "ANNA-LENA" becomes "Anna-Lena", and "a b c d" becomes "A B C d". Empty or Nothing input is
	''' returned as is.
	''' </summary>
	Function StorForsta(ByVal str_Renamed As String) As String
		Dim SumLen, StrLen, i, TalLen, StorBurk, LilleBurk
		SumLen = 0
		StrLen = Len(str_Renamed)
		If StrLen Is DBNull.Value Or StrLen = 0 Then
			StorForsta = str_Renamed
		Else
			LilleBurk = Mid(str_Renamed, 1, 1)
			StorBurk = LilleBurk
			' A character is appended unless both it and the one before it are spaces, so "a   b"
			' becomes "a b". LilleBurk carries the previous character between iterations.
			For TalLen = 2 To StrLen
				If LilleBurk = " " Then
					If Not Mid(str_Renamed, TalLen, 1) = " " Then
						StorBurk = StorBurk & Mid(str_Renamed, TalLen, 1)
					End If
				Else
					StorBurk = StorBurk & Mid(str_Renamed, TalLen, 1)
				End If
				LilleBurk = Mid(str_Renamed, TalLen, 1)
			Next TalLen
			str_Renamed = StorBurk
			' Will right after blank
			i = InStr(1, str_Renamed, " ")
			str_Renamed = UCase(Mid(str_Renamed, 1, 1)) & LCase(Mid(str_Renamed, 2))
			If i > 0 Then
				SumLen = InStr(i + 1, str_Renamed, " ")
				str_Renamed = Mid(str_Renamed, 1, i) & UCase(Mid(str_Renamed, i + 1, 1)) & LCase(Mid(str_Renamed, i + 2))
			End If
			If SumLen > 0 Then str_Renamed = Mid(str_Renamed, 1, SumLen) & UCase(Mid(str_Renamed, SumLen + 1, 1)) & LCase(Mid(str_Renamed, SumLen + 2))
			' Will right after -
			i = InStr(1, str_Renamed, "-")
			' Here the rest of the text is not lowercased again, so capitals set by the space step
			' survive the hyphen step.
			str_Renamed = UCase(Mid(str_Renamed, 1, 1)) & Mid(str_Renamed, 2)
			If i > 0 Then
				SumLen = InStr(i + 1, str_Renamed, "-")
				str_Renamed = Mid(str_Renamed, 1, i) & UCase(Mid(str_Renamed, i + 1, 1)) & Mid(str_Renamed, i + 2)
			End If
			If SumLen > 0 Then str_Renamed = Mid(str_Renamed, 1, SumLen) & UCase(Mid(str_Renamed, SumLen + 1, 1)) & Mid(str_Renamed, SumLen + 2)
			StorForsta = str_Renamed
		End If
	End Function
End Class
