Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of MainOpus.6.vb; they wait for the left-out code they call.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Common.DTB
Imports ADODB.CommandTypeEnum
Imports Opus.DataAccess
Imports OPUS.Rome.Service
Imports OPUS.Rome.Services
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Entities
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports Rallavik.ERecept
Imports log4net

Partial Module MainOpus
    ''' <summary>
    ''' Same as HentSisteOvfID, but reads slot 4 of setting 1500. On error it returns 0.
    ''' </summary>
    Public Function HentSisteOvfIDSecondFile() As Integer
        ' Formål retunere siste overføringsnummer

        On Error GoTo ErrorHandler

        Dim iWNo As Byte = 4
        Return CInt(OpusGlobal.Instance.Setting.GetSetting(1500, iWNo, OpusGlobal.Instance.ActiveBusiness.ActorID).Value)
ErrorHandler:
        VisErr("MainOpus, HentSisteOvfIDSecondFile")
        Err.Clear()

        Exit Function
    End Function

    ''' <summary>
    ''' Reads the last transfer number from setting 1500, slot 1, for the active business. On error,
    ''' VisErr reports it and the function returns 0.
    ''' </summary>
    Public Function HentSisteOvfID() As Integer
        ' Formål retunere siste overføringsnummer

        On Error GoTo ErrorHandler

        Dim iWNo As Byte = 1
        ' CInt fails on a missing or non-numeric setting value. That goes to ErrorHandler and
        ' gives 0.
        Return CInt(OpusGlobal.Instance.Setting.GetSetting(1500, iWNo, OpusGlobal.Instance.ActiveBusiness.ActorID).Value)
' This is reached only on error, because the Return above leaves the function.
ErrorHandler:
        VisErr("MainOpus, HentSisteOvfID")
        Err.Clear()

        Exit Function
    End Function

    ''' <summary>
    ''' Loads all school districts into the GLBKrets arrays. They are sorted by municipality code
    ''' and then district code, and each name is shown as "district, municipality".
    ''' </summary>
    Public Sub SettKretser()
        'Kretsene settes som globale tabeller
        On Error GoTo ErrorHandler

        Dim i As Short
        Dim SkNavn As String
        Dim Rs As New ADODB.Recordset
        Dim Sqltxt As String


        ' The arrays are reset to one empty element first. They are never Nothing, even when the
        ' table is empty or the query fails.
        ReDim GLBKretsNavn(0)
        ReDim GLBKretsNr(0)
        ReDim GLBKretsKommune(0)
        ReDim GLBKretsKode(0)

        Sqltxt = "SELECT DISTINCT Skolekretser.Nr, Skolekretser.Tekst AS Kretsnavn, Skolekretser.Kretskode, " & "Skolekretser.Kommunekode, Postadresseregister.Kommunenavn " & "FROM Skolekretser LEFT JOIN Postadresseregister ON " & "(Skolekretser.Kommunekode = Postadresseregister.Kommunekode) " & "ORDER BY Skolekretser.Kommunekode, Skolekretser.Kretskode"
        If Rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs.Close()
        ' A static cursor is needed so that RecordCount gives the real row count used to size the
        ' arrays below. A forward-only cursor would report -1.
        Rs.Open((Sqltxt), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not Rs.EOF Then
            ReDim GLBKretsNavn(Rs.RecordCount - 1)
            ReDim GLBKretsNr(Rs.RecordCount - 1)
            ReDim GLBKretsKommune(Rs.RecordCount - 1)
            ReDim GLBKretsKode(Rs.RecordCount - 1)

            Do While Not Rs.EOF
                SkNavn = IkkeNull(Rs.Fields("Kretsnavn").Value)
                ' The LEFT JOIN keeps districts with no matching municipality. Those get just the
                ' district name, without the ", municipality" part.
                If Not IsDBNull(Rs.Fields("KommuneNavn").Value) Then SkNavn = SkNavn & ", " & Rs.Fields("KommuneNavn").Value
                GLBKretsNavn(i) = SkNavn
                GLBKretsNr(i) = CInt(Rs.Fields("Nr").Value)
                GLBKretsKommune(i) = IkkeNull(Rs.Fields("Kommunekode").Value)
                GLBKretsKode(i) = IkkeNull(Rs.Fields("Kretskode").Value)
                Rs.MoveNext()
                i = i + 1
            Loop
        End If
        Rs.Close()
        Rs = Nothing
        Exit Sub
' On error the arrays keep whatever rows were copied before the failure.
ErrorHandler:
        VisErr("SettKretser")
        Err.Clear()
    End Sub
End Module
