' Fills a BehandlerKravHandler with the count and total amount of the rows tied to one invoice ID.
' It first reads the invoice's header row in Journal to set BID and RID, and takes the first and
' last treatment dates from the invoice lines. It then walks the invoice's rows, sorted by bill
' type, and skips any that were rolled back. Each remaining amount goes into a per-category sum
' and into a running count and total. Finally it asks the handler to create a claim with
' bankAccount and to add the count, total and currency "NOK" to it.
Imports Chilkat
Imports OPUS.MessageTools_v1
Imports OPUS.Helfo.cls_HELFO
Imports OPUS.Helfo.cls_HELFO.Konv

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


#Region "Generate behandlerkrav"



    ''' <summary>
    ''' Returns the same handler object it was given, after adding one claim to it. When FaktID is
    ''' zero or negative, or when any step raises an error, no Return statement runs, so the
    ''' function returns Nothing.
    ''' </summary>
    Function SkrivNoSamleregning25(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, _
                                   ByVal InsuranceSystem As OpusNInsuranceSystem, _
                                   ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "",
                                   Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
          ' Any failure in the queries or in the handler calls skips every later step and jumps to
          ' ErrorHandler.
          On Error GoTo ErrorHandler

          Dim FRa As ADODB.Recordset

          ' These are per-category sums of Hon. Through its += line, each row adds to at most one
          ' of them.
          Dim SamledauhoRefPerio As Double
          Dim SamledauhoRefPerio1 As Double
          Dim SamledauhoRefPerio2 As Double
          Dim SamledauhoRefPerio3 As Double
          Dim SamledauhoRefSAMK As Double
          Dim SamledauhoSMT As Double
          Dim SamledauhoYrkesskade As Double
          Dim SamledauhoKrigspensjon As Double
          Dim SamledauhoIB As Double
          Dim SamledauhoKreft As Double
          Dim SamledauhoBF As Double
          Dim SamledauhoTUF As Double
          Dim SamledauhoLKG As Double
          Dim SamledauhoTannskadeB As Double
          Dim SamledauhoAttrisjon As Double
          Dim SamledauhoHypo As Double
          Dim SamledauhoAllergi As Double
          Dim SamledauhoTannskadeA As Double
          Dim SamledauhoMEvne As Double
          Dim SamledauhoErklYrkesskade As Double
          Dim SamledauhoTanntap As Double
          Dim SamledauhoRegPeriA As Double
          Dim SamledauhoRøntgenLege As Double
          Dim SamledauhoPasFrikort As Double
          Dim SamledauhoPasFrikortTot As Double
          ' Only AntallKrav and BelopKrav are passed on to the handler, as the claim's count and
          ' amount.
          Dim AntallKrav As Long
          Dim BelopKrav As Double
          Dim BNo As String
          Dim BeregnHalvPris As Boolean

          ' Without a positive invoice ID there is nothing to query, so the method leaves before
          ' opening any recordset.
          If FaktID <= 0 Then
              Exit Function
          End If

          Dim RsI As ADODB.Recordset
          RsI = New ADODB.Recordset
          ' Reads the invoice's own header row, which is the Journal row whose Kode is
          ' oKodeFaktura. The main query further down excludes this code, so the header is never
          ' counted as a claim row.
          RsI.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = " & oKodeFaktura & " AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
          If Not RsI.EOF Then
              ' BID and RID are not declared in this method, so these values are stored beyond
              ' this call.
              BID = BNum(RsI!BID)
              RID = BNum(RsI!RID)

              Dim rsFL As ADODB.Recordset
              rsFL = New ADODB.Recordset
              ' Joins Journal to itself on TVRID. This finds the journal rows behind each line of
              ' the invoice, sorted first by Dato and then by BehDato.
              rsFL.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
              If Not rsFL.EOF Then
                  ' When a BehDato is missing or is not a date, Date.MinValue is used instead of
                  ' raising an error.
                  If IsDate(rsFL!BehDato) Then
                      FraDato = rsFL!BehDato
                  Else
                      FraDato = Date.MinValue
                  End If
                  ' After the first row sets FraDato, MoveLast goes to the last row to set
                  ' TilDato. Example: lines with Dato 3, 10 and 17 give FraDato from the BehDato
                  ' of the row dated 3, and TilDato from the BehDato of the row dated 17.
                  rsFL.MoveLast()

                  If IsDate(rsFL!BehDato) Then
                      TilDato = rsFL!BehDato
                  Else
                      TilDato = Date.MinValue
                  End If

                  rsFL.Close()

              Else
                  Call Format(RsI!Dato, "mmyy")
                  rsFL.Close()
              End If
          Else
              Call Format(Today, "mmyy")
          End If
          RsI.Close()

          'Lager behandlerkrav
          FRa = New ADODB.Recordset
          ' Sorting by RegningType and then RefusjonOrto makes rows of the same category arrive
          ' together.
          Dim Sorting As String : Sorting = " ORDER BY RegningType, RefusjonOrto"
          ' Takes every journal row of this invoice except the header, along with its bill type,
          ' free-card date and RefusjonOrto from TKassen.
          FRa.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                   " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID" & _
                   " WHERE FaktID = " & FaktID & " AND Kode NOT IN (" & oKodeFaktura & ")" & Sorting, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
          Do Until FRa.EOF
              ' Rows that were rolled back add to no sum, no count and no total, and the loop
              ' moves straight on to the next row.
              If Not RolledBackRecord(FRa!ID, Nothing) Then
                  ' Rows whose RegningType matches none of these cases add to no category sum, but
                  ' they are still counted in the totals further down.
                  Select Case FRa!Regningtype
                      Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                          ' For these four types, a non-empty PasFrikortDato sends the amount to
                          ' the free-card total instead of the type's own sum.
                          If BStr(FRa!PasFrikortDato) <> "" Then
                              SamledauhoPasFrikortTot += BNum(FRa!Hon)
                              If BeregnHalvPris = True Then
                                  SamledauhoPasFrikort += BNum(FRa!Hon)
                              End If
                          Else
                              ' Without a free-card date, each of the four types adds to its own
                              ' sum: PerioA, PerioB, SAMK and BittF go to RefPerio1, RefPerio2,
                              ' RefPerio3 and BF respectively.
                              Select Case FRa!Regningtype
                                  Case OpusNRefType15.PerioA
                                      SamledauhoRefPerio1 += BNum(FRa!Hon)
                                      If BeregnHalvPris = True Then
                                          SamledauhoRefPerio -= BNum(FRa!Hon)
                                      End If
                                  Case OpusNRefType15.PerioB
                                      SamledauhoRefPerio2 += BNum(FRa!Hon)
                                      If BeregnHalvPris = True Then
                                          SamledauhoRefPerio1 -= BNum(FRa!Hon)
                                      End If
                                  Case OpusNRefType15.SAMK
                                      SamledauhoRefPerio3 += BNum(FRa!Hon)
                                      If BeregnHalvPris = True Then
                                          SamledauhoRefPerio2 -= BNum(FRa!Hon)
                                      End If
                                  Case OpusNRefType15.BittF
                                      SamledauhoBF += BNum(FRa!Hon)
                                      If BeregnHalvPris = True Then
                                          SamledauhoBF -= BNum(FRa!Hon)
                                      End If
                              End Select
                          End If
                      Case OpusNRefType15.sMT
                          SamledauhoSMT += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoSMT -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.YrkesSkade
                          SamledauhoYrkesskade += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoYrkesskade -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Krigspensjon
                          SamledauhoKrigspensjon += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoKrigspensjon -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.IB
                          SamledauhoIB += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoIB -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Kreft
                          SamledauhoKreft += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoKreft -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Bitt
                          ' For Bitt rows, the RefusjonOrto code picks the sum. A code other than
                          ' 1 to 5 adds to no category, but the row still counts toward AntallKrav
                          ' and BelopKrav.
                          Select Case BNum(FRa!RefusjonOrto)
                              Case 3
                                  SamledauhoPasFrikort += BNum(FRa!Hon)
                                  If BeregnHalvPris = True Then
                                      SamledauhoPasFrikort -= BNum(FRa!Hon)
                                  End If
                              Case 5
                                  SamledauhoBF += BNum(FRa!Hon)
                                  If BeregnHalvPris = True Then
                                      SamledauhoBF -= BNum(FRa!Hon)
                                  End If
                              Case 2
                                  SamledauhoRefPerio += BNum(FRa!Hon)
                                  If BeregnHalvPris = True Then
                                      SamledauhoRegPeriA -= BNum(FRa!Hon)
                                  End If
                              Case 4
                                  SamledauhoRefPerio1 += BNum(FRa!Hon)
                                  If BeregnHalvPris = True Then
                                      SamledauhoRefPerio -= BNum(FRa!Hon)
                                  End If
                              Case 1
                                  SamledauhoRefSAMK += BNum(FRa!Hon)
                                  If BeregnHalvPris = True Then
                                      SamledauhoRefSAMK -= BNum(FRa!Hon)
                                  End If
                          End Select
                      Case OpusNRefType15.TUF
                          SamledauhoTUF += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoTUF -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.LKGSpalte
                          SamledauhoLKG += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoLKG -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.TannskadeB
                          SamledauhoTannskadeB += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoTannskadeB -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Attrisjon
                          SamledauhoAttrisjon += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoAttrisjon -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Hypo
                          SamledauhoHypo += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoHypo -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Allergi
                          SamledauhoAllergi += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoAllergi -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.TannskadeA
                          SamledauhoTannskadeA += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoTannskadeA -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.MEvne
                          SamledauhoMEvne += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoMEvne -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.ErklYrkesskade
                          SamledauhoErklYrkesskade += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoErklYrkesskade -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.RøntgenLege
                          SamledauhoRøntgenLege += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoRøntgenLege -= BNum(FRa!Hon)
                          End If
                      Case OpusNRefType15.Tanntap
                          SamledauhoTanntap += BNum(FRa!Hon)
                          If BeregnHalvPris = True Then
                              SamledauhoTanntap -= BNum(FRa!Hon)
                          End If
                  End Select
                  ' The count and total are updated once per row that was not rolled back,
                  ' whatever its category. Example: three rows with Hon 500, 300 and 200, where
                  ' the 500 row was rolled back, give AntallKrav 2 and BelopKrav 500.
                  If BeregnHalvPris = False Then
                      BelopKrav += BNum(FRa!Hon)
                      AntallKrav += 1
                  End If
              End If
              FRa.MoveNext()
          Loop
          FRa.Close()
          FRa = Nothing

          ' Reads the payment number stored for this invoice ID in Betaling.
          BNo = BStr(Me.sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

          ' Lets the Windows Forms message loop process pending events before the claim is built.
          System.Windows.Forms.Application.DoEvents()

          ' The claim is created with an empty first argument and bankAccount, which is not
          ' declared in this method.
          BehandlerKrav.CreateBehandlerKrav("", bankAccount)
          ' Adds the number of rows and their summed amount to the claim, in NOK.
          BehandlerKrav.AddKrav(AntallKrav, BelopKrav, "NOK")

          Return BehandlerKrav

ErrorHandler:
          ' The error is cleared and both recordsets are passed to LukkRecordset, because the
          ' handler cannot tell which step failed. Execution then reaches End Function without a
          ' Return, so the caller gets Nothing.
          Err.Clear()
          LukkRecordset(FRa)
          LukkRecordset(RsI)

      End Function

#End Region

End Class
End Namespace
