' Builds a summed claim from an invoice's journal rows, and separately sends an XML payload as a
' base64 message to one receiver through a remote server. SkrivNoSamleregning09 reads the rows
' linked to a FaktID through the shared ADO connection Con and sorts each row's Hon amount into
' per-bill-type totals. It counts every row that was not rolled back and registers one claim from
' that count and total on the handler passed in. It also sets the class fields FraDato and
' TilDato. SendToGalbemex reports failure as text instead of throwing, while SkrivNoSamleregning09
' swallows errors and returns Nothing.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports OPUS.Helfo.GalbemexHelper
Imports OPUS.Helfo.GalbemexHelper.SykmeldingHandler
Imports System.IO
Imports System.Text
Imports Galbemex.Samhandling.KomClient.ClientCore
Imports Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink


Namespace OPUS.Helfo
Partial Public Class cls_HELFO

#Region "Private Variables"

    'Betalingsinfo

#End Region

#Region "Funksjoner"

    ''' <summary>
    ''' Returns an empty string when SendMessage completes, otherwise the full exception text, so
    ''' callers must test the string rather than catch exceptions.
    ''' </summary>
    Private Function SendToGalbemex(ByVal server As String, ByVal port As Integer, ByVal brukernavn As String, ByVal passord As String, xml As String) As String

        Dim _feil As String = ""

        ' The same UTF-8 bytes are base64-encoded into the message body further down, so the
        ' payload sent is exactly the UTF-8 form of xml.
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml)

        Dim memStrm As MemoryStream = New MemoryStream(bytes)

        Dim h As GalbemexHelper.GalbemexHelper = New GalbemexHelper.GalbemexHelper
        ' The helper is configured here, outside the Try, and GetRemoteServer below takes its
        ' server from this same helper. An exception in either call therefore reaches the caller
        ' instead of being returned in _feil.
        h.SetServerURL(server, port, brukernavn, passord, 20000, False, Nothing, 0, Nothing, Nothing)

        Dim hand As SykemeldingHandler = New SykemeldingHandler(memStrm)

        Dim remoteServer As IRemoteServer = h.GetRemoteServer()
        Try

            Dim bytesconv As Byte()

            ' Rewinds the stream so the Read copies from the start. ReDim takes an upper bound,
            ' hence Length - 1: a 120-byte stream gives indices 0 to 119, and an empty one gives
            ' an empty array.
            memStrm.Seek(0, SeekOrigin.Begin)

            ReDim bytesconv(CInt(memStrm.Length - 1))

            memStrm.Read(bytesconv, 0, memStrm.Length)

            ' A one-element array (upper bound 0) holding the single receiver, identified by
            ' HOrgNr with TypeId "ENH".
            Dim receivers(0) As ExternalClientIdent
            Dim newItem As ExternalClientIdent = New ExternalClientIdent
            newItem.Ident = HOrgNr
            newItem.TypeId = "ENH"
            receivers(0) = newItem

            Dim msg As ExternalClientMessage = New ExternalClientMessage
            msg.ReceiverName = HNavn
            msg.ConversationId = ""
            msg.MessageType = "TOM"

            ' The body is built from the original bytes array, not from bytesconv.
            msg.MessageBase64 = Convert.ToBase64String(bytes)

            remoteServer.SendMessage(receivers, msg)

        Catch ex As Exception
            ' Any exception while building or sending the message ends up as the return value.
            _feil = ex.ToString
        End Try

        Return _feil

    End Function

    ''' <summary>
    ''' Returns the same BehandlerKrav instance it receives, after one claim is added to it. If a
    ''' runtime error occurs, control goes to L0 and the function ends without a Return, so the
    ''' caller receives Nothing.
    ''' </summary>
    Public Function SkrivNoSamleregning09(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, PrintRpt As Boolean, Optional TOCnode As String = "", Optional EDI As Boolean = False) As BehandlerKravHandler
        ' Per-type totals of Hon. Each kred counterpart changes only while kreditt is True.
        Dim sumSMT, sumYrkesskade, sumKrigspensjon, sumPerioA, sumPerioB, sumSAMK, sumIB, sumKreft As Double
        Dim sumBitt3, sumBitt5, sumBitt2, sumBitt4, sumBitt1, sumBittF, sumTUF, sumLKGSpalte As Double
        Dim sumAttrisjon, sumHypo, sumAllergi, sumTannskadeA, sumTannskadeB, sumMEvne, sumErklYrkesskade, sumRontgenLege As Double
        Dim kredSMT, kredYrkesskade, kredKrigspensjon, kredPerioA, kredPerioB, kredSAMK, kredIB, kredKreft As Double
        Dim kredBitt3, kredBitt5, kredBitt2, kredBitt4, kredBitt1, kredBittF, kredTUF, kredLKGSpalte As Double
        Dim kredAttrisjon, kredHypo, kredAllergi, kredTannskadeA, kredTannskadeB, kredMEvne, kredErklYrkesskade, kredRontgenLege As Double
        Dim sumFrikort, kredFrikort As Double
        ' antallKrav and sumKrav are the only totals handed to BehandlerKrav.
        Dim antallKrav As Long
        Dim kreditt As Boolean
        Dim sumKrav As Double
        Dim lBID As Long
        Dim lRID As Long
        Dim periode As String
        Dim betalingNo As String

        On Error GoTo L0

        ' With FaktID zero or negative no query runs, and AddKrav receives a count of 0 and a sum
        ' of 0.
        If FaktID > 0 Then
            Dim f As New ADODB.Recordset
            ' The row with Kode 22000 for this FaktID supplies BID and RID.
            f.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not f.EOF Then
                lBID = CLng(BNum(f.Fields("BID").Value))
                lRID = CLng(BNum(f.Fields("RID").Value))

                Dim g As New ADODB.Recordset
                ' Joins invoice lines to journal lines on TVRID. Because Dato sorts first, the
                ' first and last rows give the BehDato of the earliest and latest Dato, not
                ' necessarily the extreme BehDato values.
                g.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not g.EOF Then
                    ' A BehDato that is not a date, such as Null, is stored as Date.MinValue.
                    If IsDate(g.Fields("BehDato").Value) Then
                        FraDato = CDate(g.Fields("BehDato").Value)
                    Else
                        FraDato = Date.MinValue
                    End If
                    ' The keyset cursor is scrollable, so MoveLast can jump to the final row after
                    ' the first row is read.
                    g.MoveLast()
                    If IsDate(g.Fields("BehDato").Value) Then
                        TilDato = CDate(g.Fields("BehDato").Value)
                    Else
                        TilDato = Date.MinValue
                    End If
                    g.Close()
                Else
                    ' periode is set from the 22000 row's Dato only when no linked lines exist.
                    periode = Format(f.Fields("Dato").Value, "mmyy")
                    g.Close()
                End If
            Else
                ' Without a 22000 row, BID and RID fall back to pubWID and pubCID, and periode is
                ' set from today's date.
                lBID = pubWID
                lRID = pubCID
                periode = Format(Date.Today, "mmyy")
            End If

            f.Close()
            f = New ADODB.Recordset
            ' Reuses f for the detail rows, leaving out Kode 22000, ordered by RegningType and
            ' then RefusjonOrto.
            f.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not f.EOF
                Dim medIKrav As Boolean
                ' A row for which RolledBackRecord returns True is left out of the type totals,
                ' the count and the sum.
                If RolledBackRecord(CInt(f.Fields("ID").Value), Nothing) Then
                    medIKrav = False
                Else
                    medIKrav = True
                End If

                If medIKrav Then
                    ' Rows whose type matches no Case add nothing to a type total but still count
                    ' toward sumKrav and antallKrav below.
                    Select Case f.Fields("Regningtype").Value
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            ' For these four types, a row with a non-empty PasFrikortDato goes to
                            ' sumFrikort instead. For example, a PerioA row with Hon 500 and a
                            ' frikort date adds 500 to sumFrikort and nothing to sumPerioA.
                            If BStr(f.Fields("PasFrikortDato").Value) <> "" Then
                                sumFrikort += BNum(f.Fields("Hon").Value)
                                If kreditt Then
                                    kredFrikort += BNum(f.Fields("Hon").Value)
                                End If
                            Else
                                Select Case f.Fields("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        sumPerioA += BNum(f.Fields("Hon").Value)
                                        If kreditt Then
                                            kredPerioA -= BNum(f.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.PerioB
                                        sumPerioB += BNum(f.Fields("Hon").Value)
                                        If kreditt Then
                                            kredPerioB -= BNum(f.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.SAMK
                                        sumSAMK += BNum(f.Fields("Hon").Value)
                                        If kreditt Then
                                            kredSAMK -= BNum(f.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType09.BittF
                                        sumBittF += BNum(f.Fields("Hon").Value)
                                        If kreditt Then
                                            kredBittF -= BNum(f.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType09.SMT
                            sumSMT += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredSMT -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Yrkesskade
                            sumYrkesskade += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredYrkesskade -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Krigspensjon
                            sumKrigspensjon += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredKrigspensjon -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.IB
                            sumIB += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredIB -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Kreft
                            sumKreft += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredKreft -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Bitt
                            ' Bitt rows are split by RefusjonOrto values 1 to 5. Any other value
                            ' reaches no Bitt total but is still counted in sumKrav.
                            Select Case BNum(f.Fields("RefusjonOrto").Value)
                                Case 3
                                    sumBitt3 += BNum(f.Fields("Hon").Value)
                                    If kreditt Then
                                        kredBitt3 -= BNum(f.Fields("Hon").Value)
                                    End If
                                Case 5
                                    sumBitt5 += BNum(f.Fields("Hon").Value)
                                    If kreditt Then
                                        kredBitt5 -= BNum(f.Fields("Hon").Value)
                                    End If
                                Case 2
                                    sumBitt2 += BNum(f.Fields("Hon").Value)
                                    If kreditt Then
                                        kredBitt2 -= BNum(f.Fields("Hon").Value)
                                    End If
                                Case 4
                                    sumBitt4 += BNum(f.Fields("Hon").Value)
                                    If kreditt Then
                                        kredBitt4 -= BNum(f.Fields("Hon").Value)
                                    End If
                                Case 1
                                    sumBitt1 += BNum(f.Fields("Hon").Value)
                                    If kreditt Then
                                        kredBitt1 -= BNum(f.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType09.TUF
                            sumTUF += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredTUF -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.LKGSpalte
                            sumLKGSpalte += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredLKGSpalte -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeB
                            sumTannskadeB += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredTannskadeB -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Attrisjon
                            sumAttrisjon += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredAttrisjon -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Hypo
                            sumHypo += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredHypo -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.Allergi
                            sumAllergi += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredAllergi -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.TannskadeA
                            sumTannskadeA += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredTannskadeA -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.MEvne
                            sumMEvne += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredMEvne -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.ErklYrkesskade
                            sumErklYrkesskade += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredErklYrkesskade -= BNum(f.Fields("Hon").Value)
                            End If
                        Case OpusNRefType09.RøntgenLege
                            sumRontgenLege += BNum(f.Fields("Hon").Value)
                            If kreditt Then
                                kredRontgenLege -= BNum(f.Fields("Hon").Value)
                            End If
                    End Select

                    ' While kreditt is False, every included row counts. Three rows with Hon 200,
                    ' 300 and 500 give antallKrav 3 and sumKrav 1000.
                    If Not kreditt Then
                        sumKrav += BNum(f.Fields("Hon").Value)
                        antallKrav = antallKrav + 1
                    End If
                End If
                ' The loop ends when f reaches EOF.
                f.MoveNext()
            Loop
            f.Close()
            f = Nothing

            ' betalingNo is read from Betaling by an ID equal to FaktID.
            betalingNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Lets pending window messages be processed before the claim is built.
        Application.DoEvents()

        ' CreateBehandlerKrav must run before AddKrav. CInt raises an error for counts beyond the
        ' Integer range, which On Error sends to L0.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        BehandlerKrav.AddKrav(CInt(antallKrav), sumKrav, "NOK")

        Return BehandlerKrav

' Clears the error and falls through to End Function, so the function returns Nothing.
L0:
        Err.Clear()
    End Function

#End Region

End Class
End Namespace
