' Holds lookup and update helpers for a shared ADODB connection, AdoCon. A set of predicates says
' whether a reference-type value belongs to a fixed group for one enum version. One routine copies
' amounts from the active price list onto journal rows. Other functions read NoBehForm and ICD10
' codes, and the last opens one of two dialog forms. Each database helper opens its own recordset,
' reads or writes it, and closes it, so the calls need no set order.
Option Strict Off
Option Explicit On

Imports ADODB


Partial Public Module Norsk

    ''' <summary>
    ''' Returns True for nine OpusNRefType08 members. Any other value, including one not named here,
    ''' falls to Case Else and gives False. The two True branches only split the list across lines.
    ''' </summary>
    Public Function IsRefTakst08(ByVal Ref As OpusNRefType08) As Boolean
        Select Case Ref
            Case OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.BittF, OpusNRefType08.MEvne, OpusNRefType08.Attrisjon
                Return True
            Case OpusNRefType08.PerioA, OpusNRefType08.PerioB, OpusNRefType08.SAMK, OpusNRefType08.TannskadeA
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Same test on OpusNRefType09, with RøntgenLege added, so ten members give True.
    ''' </summary>
    Public Function IsRefTakst09(ByVal Ref As OpusNRefType09) As Boolean
        Select Case Ref
            Case OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.BittF, OpusNRefType09.MEvne, OpusNRefType09.Attrisjon
                Return True
            Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Matches IsRefTakst09 except that MEvne is left out, so MEvne gives False here. The set is
    ''' identical to IsRefTakst14.
    ''' </summary>
    Public Function IsRefTakst13(ByVal Ref As OpusNRefType09) As Boolean
        Select Case Ref
            Case OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.BittF, OpusNRefType09.Attrisjon
                Return True
            Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsRefTakst14(ByVal Ref As OpusNRefType09) As Boolean
        Select Case Ref
            Case OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.BittF, OpusNRefType09.Attrisjon
                Return True
            Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Same nine-member set as IsRefTakst13 and 14, but tested on the OpusNRefType15 enum;
    ''' IsRefTakst16 below repeats it.
    ''' </summary>
    Public Function IsRefTakst15(ByVal Ref As OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.BittF, OpusNRefType15.Attrisjon
                Return True
            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsRefTakst16(ByVal Ref As OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.BittF, OpusNRefType15.Attrisjon
                Return True
            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' A narrower set: only PerioA, SAMK and BittF return True, so PerioB, Hypo and the rest give
    ''' False.
    ''' </summary>
    Public Function IsRefTakstEgenandel16(ByVal Ref As OpusNRefType15) As Boolean
        Select Case Ref
            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.BittF
                Return True
            Case Else
                Return False
        End Select
    End Function

	''' <summary>
	''' Walks each Journal row of the given insurance system that has a TakstIDRef. For each one it
	''' finds the matching active type-2 price-list rate and writes it into RefHon and RefBel. Rows
	''' with no matching rate are skipped unchanged. An exception stops the loop, but rows already
	''' updated stay written.
	''' </summary>
	Public Sub UpdateJournalTakst(ByVal _InsuranceSystem As OpusNInsuranceSystem)
		Try
			Dim _Reps As New Recordset
			' A keyset cursor with optimistic locking lets fields be assigned and saved in place
			' through Update.
			_Reps.Open("SELECT * From Journal Where (InsuranceSystem = " & CStr(_InsuranceSystem) & ") And " &
					   "(Not (TakstIDRef Is Null))", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
			If _Reps.EOF = False Then
				While _Reps.EOF = False
					Dim _Rsg As New Recordset
					' TakstIDRef is embedded with single quotes doubled so it fits the SQL string
					' literal. If several rates match, only the first row's Amount and Rate are
					' used.
					_Rsg.Open("SELECT PriceList.InsuranceSystem, PriceList.Type, PriceList.Active, " &
							  "InsuranceRatesNo.Amount, InsuranceRatesNo.Rate, Insurance.InsuranceCode, Insurance.InsuranceName " &
							  "FROM InsuranceRatesNo INNER JOIN PriceList ON InsuranceRatesNo.PriceList_GUID = PriceList.PriceListGUID " &
							  "INNER JOIN Insurance ON InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID " &
							  "WHERE (PriceList.Active = 1) AND (PriceList.Type = 2) AND (PriceList.InsuranceSystem = " & CStr(_InsuranceSystem) & ") AND " &
							  "(Insurance.InsuranceCode = '" & Replace(_Reps("TakstIDRef").Value, "'", "''") & "')", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
					If _Rsg.EOF = False Then
						' Fordeling is compared with the numeric value of OpusNRefType08.BittF,
						' whatever insurance system is being processed.
						If BNum(_Reps("Fordeling").Value) = OpusNRefType08.BittF Then
							Dim _Orto As New ADODB.RecordsetClass
							_Orto.Open("Select OrthoRefund From Patient Where ActorID=" & _Reps("PID").Value, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
							' When the patient's OrthoRefund is 3, ForhojdErs is set to -1, VB's
							' True value, and saved at once, before the amounts below.
							If (BNum(_Orto("OrthoRefund").Value) = 3) Then
								_Reps("ForhojdErs").Value = -1
								_Reps.Update()
							End If
							_Orto.Close()
						End If
						' Only a positive Fordeling gets amounts; other rows still reach Update
						' with no changed fields.
						If BNum(_Reps("Fordeling").Value) > 0 Then
							' Example: with Amount 500 and Rate 300, Hon 250 gives RefHon 500 and
							' RefBel 300, while Hon 0 gives -500 and -300.
							If (BNum(_Reps("Hon").Value) > 0) Then
								_Reps("RefHon").Value = BNum(_Rsg("Amount").Value)
								_Reps("RefBel").Value = BNum(_Rsg("Rate").Value)
							Else
								_Reps("RefHon").Value = BNum(_Rsg("Amount").Value) * -1
								_Reps("RefBel").Value = BNum(_Rsg("Rate").Value) * -1
							End If
						End If
						_Reps.Update()
					End If
					' The rate recordset is closed on every pass because a new one is opened for
					' each journal row.
					_Rsg.Close()
					_Reps.MoveNext()
				End While
				OPUS.UI.General.UserMessage.ShowInformation("Oppdatering ferdig!")
			Else
				OPUS.UI.General.UserMessage.ShowInformation("Ingen poster å oppdatere!")
			End If
		Catch e As Exception
			' The message names the menu and the system number, followed by the full exception
			' text.
			OPUS.UI.General.UserMessage.ShowError("frmSpesFunk.mnuTakst" & CStr(_InsuranceSystem) & vbCrLf & vbCrLf & e.ToString())
		End Try
	End Sub


    ''' <summary>
    ''' Returns the Kode of the NoBehForm row with this ID, or an empty string when no row exists.
    ''' </summary>
    Public Function GetBehFormKodeFraID(ByVal _ID As Long) As String
        Dim _Reps As New Recordset
        _Reps.Open("Select * From NoBehForm Where ID=" & _ID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If _Reps.EOF = False Then
            GetBehFormKodeFraID = _Reps("Kode").Value
        Else
            GetBehFormKodeFraID = ""
        End If
        _Reps.Close()
    End Function

    ''' <summary>
    ''' Finds a NoBehForm row with this code that is valid today: either FraDato ≤ today ≤ TilDato,
    ''' or started by today with no TilDato. A row cannot meet both conditions, since TilDato is
    ''' either null or not.
    ''' </summary>
    Public Function GetBehFormIDFraKode(ByVal _kode As String) As Long
        Dim _sql As String = "SELECT * FROM NoBehForm WHERE FraDato <=" & sqlDato(Today, False, "") & " AND TilDato >= " _
         & sqlDato(Today, False, "") & " AND Kode = '" & Replace(_kode, "'", "''") & "' "
        _sql &= "UNION "
        ' ORDER BY SortKey sorts the merged result, so the matching row with the lowest SortKey
        ' supplies the ID; no match returns 0.
        _sql &= "SELECT * FROM NoBehForm WHERE FraDato <=" & sqlDato(Today, False, "") & " AND TilDato IS NULL AND Kode = '" & Replace(_kode, "'", "''") & "' " & "ORDER BY SortKey"

        Dim frm As New Recordset
        frm.Open(_sql, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If frm.EOF = False Then
            GetBehFormIDFraKode = frm("ID").Value
        Else
            GetBehFormIDFraKode = 0
        End If
        frm.Close()
    End Function

    ''' <summary>
    ''' Returns "ICD10code Tekst60N" for a code. A three-character input is treated as a main Kode;
    ''' any other length is matched exactly against ICD10CODE.
    ''' </summary>
    Public Function GetICD10(ByVal _kode As String) As String 'kun ICD10 eller ICD10code
        GetICD10 = ""

        ' A main code gives its text only if no row lists it as SubKode. Example: "A01" with sub
        ' rows returns "0", and an unknown "A01" returns "".
        If Len(_kode) = 3 Then 'siste gang hovedkoden sjekkes
            Dim _Reps As New Recordset
            _Reps.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 " _
            & "WHERE (Kode = '" & Replace(_kode, "'", "''") & "')", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            If _Reps.EOF = False Then
                Dim _Rsg As New RecordsetClass
                _Rsg.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 " _
                & "WHERE (SubKode = '" & Replace(_kode, "'", "''") & "')", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
                If _Rsg.EOF = True Then
                    GetICD10 = _Reps("ICD10code").Value & " " & _Reps("Tekst60N").Value
                Else
                    GetICD10 = "0"
                End If
                _Rsg.Close()
            End If
            _Reps.Close()
        Else
            ' Covers every other length, including an empty string; a miss returns "".
            Dim _Reps As New Recordset
            _Reps.Open("SELECT ID, Kode, SubKode, Kode2, Tekst60N, ICD10CODE FROM ICD10 " _
            & "WHERE (ICD10CODE = '" & Replace(_kode, "'", "''") & "')", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            If _Reps.EOF = False Then
                GetICD10 = _Reps("ICD10code").Value & " " & _Reps("Tekst60N").Value
            Else
                GetICD10 = ""
            End If
            _Reps.Close()
        End If
    End Function

    ''' <summary>
    ''' codeX 2019 opens frm_NAV0807_2019 and any other value opens frm_NAV0807. Either form gets
    ''' the ID, runs modally and is disposed once closed. A runtime error jumps to H0, which shows
    ''' the error number and description.
    ''' </summary>
    Public Sub StartNAV0807(ByVal lngID As Integer, ByVal codeX As Integer)
        On Error GoTo H0
        If codeX = 2019 Then
            With New frm_NAV0807_2019
                .ID = lngID
                .ShowDialog()
                .Dispose()
            End With
        Else
            With New frm_NAV0807
                .ID = lngID
                .ShowDialog()
                .Dispose()
            End With
        End If
        Exit Sub
H0:
        OPUS.UI.General.UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " Norsk.bas: StartNAV0807")
    End Sub
End Module
