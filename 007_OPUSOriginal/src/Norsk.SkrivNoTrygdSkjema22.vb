' Builds the two-part dental refund claim form for one journal entry as an ActiveReport, and
' optionally prints it. The patient row and the claim row linked through TVRID are read first.
' Then each journal line of that claim, except three excluded codes, becomes per-line tooth, date,
' code, rate, refund and own-risk strings plus running totals, with the amounts chosen by bill
' type, direct settlement, free-card status and each line's Refusjon value. From the totals and
' flags it decides whether to build copy I, copy II or both. Each copy is a first page
' (rptNoTRefusjon201) followed by as many rptNoTRefusjon202 pages as are needed at 16 lines each.
' WkrPrint is loaded while reading the claim and read again when the line pages are filled, so it
' must stay on the same worker throughout.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General
Imports System.Collections.Generic
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.Linq
Imports System.Web
Imports OPUS.Original.ExportRecord
Imports Rallavik.ERecept
Imports OPUS.Helfo
Imports OPUS.BusinessLogic
Partial Public Module Norsk
	



    Function SkrivNoTrygdSkjema22(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As ActiveReport
        ' Any runtime error below jumps to ErrorHandler, which reports it and ends the function;
        ' the caller then gets whatever report had been assigned to the return value by that
        ' point.
        On Error GoTo ErrorHandler
        ' Claim row ID from TKassen. It stays 0 when the journal entry has no claim, and the line
        ' loop only runs while it is above 0.
        Dim Orto As Long
        Dim op As Integer, I As Long

        Dim pname As String = ""
        Dim pssn As String = ""
        Dim paddr As String = ""
        Dim pdiag As String = ""
        Dim sICD10 As String = ""
        Dim sIssue As String = ""
        Dim sIssuedBy As String = ""
        ' Claim number as text. It is set from Orto once the lines are read and printed as the
        ' form ID, the report ID and part of the print job name; it stays "0" for blank forms.
        Dim sRecipientNo As String = "0"
        ' Amount text for the report's CanvasTag caption; the caption block further down replaces
        ' it with a recomputed figure.
        Dim sAmount As String = ""
        Dim sDate As String = ""
        Dim sWorker As String = ""
        Dim sTel As String = ""
        Dim sAddr As String = ""
        Dim sPostAddr As String = ""
        Dim sMerknad As String
        Dim bOK As Boolean, bForceNew As Boolean
        Dim rs As Recordset, SQL As String
        Dim blnHonorar As Boolean
        Dim blnDirekteOppgjor As Boolean
        Dim blnFrikort As Boolean
        Dim blnRettighet As Boolean
        Dim blFriTaHensyn As Boolean
        Dim sRefTypeText As String = ""
        ' Bill type. It is set from the claim, replaced per line inside the loop, then restored so
        ' the copy decision, checkboxes and column choice all use the bill's own type.
        Dim eRegningType As OpusNRefType15
        ' RefusjonOrto of the claim. For Bitt it selects the subtype checkbox (1 to 5) and the
        ' blFriTaHensyn flag; for BittF the value 100 switches both the line column and the sums
        ' from refund to rate.
        Dim eOrtoProsent As Integer
        Dim sListedSmtCode As String
        Dim sSluttregning As String = ""
        Dim bOKSluttregning As Boolean
        Dim sTenner15 As String = ""
        Dim sVedtaktsDatoNav As String
        ' Number of selected journal lines, used as the last row index by the page loops.
        Dim nMaxCount As Integer
        Dim tooth() As String
        Dim dates() As String
        Dim text() As String
        Dim rate() As String
        Dim refund() As String
        Dim ownrisk() As String
        Dim intAntall() As String
        ' Totals of the line refund, own risk and rate values, taken after every per-line override
        ' and before zero cells are blanked.
        Dim nTotRefund As Decimal
        Dim nTotOwnRisk As Decimal
        Dim nTotRate As Decimal

        Dim sHPR As String = ""

        ' Start with an empty report so the caller gets an object even when neither copy is built
        ' or an error occurs early.
        SkrivNoTrygdSkjema22 = New ActiveReport

        ' Only a positive journal ID reads data; the else branch asks for both copies with one
        ' line page each and no line rows.
        If jrID > 0 Then
            'Henter pasient først:
            rs = New Recordset
            ' The WHERE on Journal.ID makes the LEFT JOIN act as an inner join: no row means the
            ' patient fields stay empty and the form is still built.
            SQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(SQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not (rs.EOF) Then
                ' Patient name is printed as last name, comma, first name.
                pname = DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value)
                ' Birth date is printed as day, month and two-digit year followed by a space and
                ' the personal number, e.g. 3 February 1985 with number 12345 gives 030285 12345.
                pssn = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                ' Address line is street, postal code and city separated by single spaces.
                paddr = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value

                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If
            End If
            'Orto nr. Sant-Patri hentes:
            rs.Close()
            rs = New Recordset
            ' Reads the claim row that the journal entry points to through TVRID. Its ID becomes
            ' the claim number used to select all treatment lines and is printed as the recipient
            ' ID. If no row is found, Orto stays 0 and no line is read below.
            SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(SQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            If Not (rs.EOF) Then
                ' From here on the claim ID drives the line count, the line query and the printed
                ' ID.
                Orto = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                ' Journal date of the entry itself, printed in the date label of every line page.
                sDate = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                ' Loads the treating worker into the shared WkrPrint object. Its name, phone and
                ' address are copied right away, but its ProviderID is read again when each line
                ' page is filled, so nothing may reload WkrPrint in between.
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                sWorker = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then sTel = "Tlf: " & WkrPrint.Tel1
                ' Dentist address: both address lines joined with a comma when both are set,
                ' otherwise whichever one is set, or empty.
                If WkrPrint.Adr1 <> "" Then
                    sAddr = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        sAddr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                ElseIf WkrPrint.Adr2 <> "" Then
                    sAddr = WkrPrint.Adr2
                End If
                ' Post line is postal number and place separated by a space.
                sPostAddr = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                pdiag = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                sICD10 = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                '0710 21.10.16 Ny regel for nypas:
                If rs.Fields("NyPasient").Value Then
                Else
                End If
                sListedSmtCode = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)

                ' A non-empty free-card date marks the bill as free-card. That flag changes
                ' several refund formulas, the amount caption, the sum total field and which
                ' copies are built.
                sIssue = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                If sIssue <> "" Then
                    blnFrikort = True
                End If

                sIssuedBy = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                ' Direct settlement chooses between the FKHon and FKHon1 columns in most branches
                ' below, sets the Ja/Nei checkbox on the line pages and takes part in choosing the
                ' copies.
                blnDirekteOppgjor = rs.Fields("DirekteOppgjor").Value
                sRefTypeText = NoRefTypeLangTekst15(CInt(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value)))
                blnRettighet = rs.Fields("Rettighet").Value

                ' Bill type and RefusjonOrto drive nearly every branch below, both in the line
                ' loop and on the form.
                eRegningType = mod_Tekniker.BNum(rs.Fields("Regningtype").Value)
                eOrtoProsent = mod_Tekniker.BNum(rs.Fields("RefusjonOrto").Value)
                ' The code printed for sMT bills comes from Sykdomslistepunkt.
                sListedSmtCode = rs.Fields("Sykdomslistepunkt").Value

                ' Only Bitt bills get the percentage appended to the type text and can set
                ' blFriTaHensyn, which picks Image33 over Image34 on the first page. RefusjonOrto
                ' 4 or 5 sets it; any other value, or any other bill type, clears it.
                If eRegningType = OpusNRefType15.Bitt Then
                    'Denne raden er lagt inn for å hindre at ikke FRIKORT regning skal komme ut med
                    'feil refusjonsprosent.
                    'Hvis ikke FRITH er valgt da skal refusjonsprosent settes til 0:
                    sRefTypeText = sRefTypeText & " - " & SettRefProsent(CInt(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value))) & "%"

                    If eOrtoProsent = 4 Or eOrtoProsent = 5 Then
                        blFriTaHensyn = True
                    Else
                        blFriTaHensyn = False
                    End If
                Else
                    blFriTaHensyn = False
                End If

                ' For occupational injury bills the decision date is taken only when the field
                ' holds a date; otherwise the text box receives an unset string.
                If eRegningType = OpusNRefType15.YrkesSkade Then
                    If IsDate(rs.Fields("TilsagnDato").Value) Then
                        sVedtaktsDatoNav = Format(rs.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                blnHonorar = rs.Fields("DirekteGiro").Value
                ' The claim's HPR is printed on the first page; the line pages show
                ' WkrPrint.ProviderID instead.
                sHPR = BStr(rs.Fields("HPR").Value)


                ' Partial-settlement box: a positive DelOppgjorNr that is not marked Sluttregning
                ' ticks Ja, e.g. DelOppgjorNr 2 with Sluttregning 0. A final bill or no number
                ' ticks Nei.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                    If BNum(rs.Fields("Sluttregning").Value) Then
                        bOKSluttregning = False
                    Else
                        bOKSluttregning = True
                    End If
                    sSluttregning = BStr(rs.Fields("DelOppgjorNr").Value)
                Else
                    bOKSluttregning = False
                End If

                ' The teeth list is kept only for occupational injury bills, the one type whose
                ' first page shows it.
                If eRegningType = OpusNRefType15.YrkesSkade Then
                    sTenner15 = BStr(rs.Fields("Tenner").Value)
                End If

                sMerknad = BStr(rs.Fields("Merknad").Value)

            End If
            ' Counts the lines with exactly the same filter as the line query below, so the arrays
            ' sized from it hold one slot per row read.
            SQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & Orto & " AND Kode NOT IN (32000,32001,22400)"
            Dim nRecCount As Long = CLng(modODBC.sqlGet(SQL, True, Nothing))
            ' Pages of 16 lines each, rounded up: 16 lines give 1 page, 17 give 2, and 0 give 0,
            ' in which case each copy has only its first page.
            op = CInt(System.Math.Ceiling((nRecCount / 16)))
            nMaxCount = nRecCount

            ' ReDim(n) gives indices 0 to n; the loop fills 1 to n and index 0 stays unused.
            ReDim tooth(nRecCount)
            ReDim dates(nRecCount)
            ReDim text(nRecCount)
            ReDim rate(nRecCount)
            ReDim refund(nRecCount)
            ReDim ownrisk(nRecCount)
            ReDim intAntall(nRecCount)

            ' Same filter as the count above, so the number of rows read matches the array size.
            SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & Orto & " AND Kode NOT IN (32000,32001,22400)"
            rs.Close()
            rs = New Recordset
            rs.Open(SQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            nTotRefund = 0
            nTotOwnRisk = 0

            I = 1
            ' Keeps the bill's own type so the per-line TUFKjort switch can be undone for the next
            ' line and after the loop.
            Dim BillType As OpusNRefType15 = eRegningType

            ' A missing claim leaves Orto at 0, so no line is read even if the count query
            ' returned rows.
            Do While Orto > 0 AndAlso Not rs.EOF

                Dim eOrtoProsentSingle As Integer

                ' A Refusjon code of 75 or more is a base code plus 75, e.g. 81 gives code 6. It
                ' also switches eRegningType to TUFKjort for that line only. The other lines, the
                ' totals and the checkboxes on the form keep the bill's type.
                If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    eOrtoProsentSingle = rs.Fields("Refusjon").Value - 75
                    eRegningType = OpusNRefType15.TUFKjort
                Else
                    eOrtoProsentSingle = rs.Fields("Refusjon").Value
                    eRegningType = BillType
                End If

                '1010 15.04.18 Bruker tekst fra journal nå - bedre løsning:
                If Not IsDBNull(rs.Fields("BehDato").Value) Then
                    dates(I) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    dates(I) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If

                ' Tooth cell is the tooth number, a space and the surfaces text built by
                ' JOURNAL1.Flater from FL1 to FL5.
                tooth(I) = BStr(rs.Fields("Tann").Value) & " " & JOURNAL1.Flater(BNum(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                ' The tariff reference stored here is matched below against codes such as 501,
                ' 423, 504 and 705 to override the computed amounts.
                text(I) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)

                ' Quantity is CodeX only when the tariff uses a count and CodeX exceeds 1;
                ' otherwise it is 1. It multiplies RefBel and RefHon below and is printed only
                ' when above 1.
                If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs.Fields("Kode").Value))) And DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                    intAntall(I) = rs.Fields("CodeX").Value
                Else
                    intAntall(I) = 1
                End If

                ' Bitt lines, and BittF lines when RefusjonOrto is 100, set only the rate in this
                ' step: FKHon with direct settlement, FKHon1 without. The refund is left
                ' unassigned in these branches.
                If eRegningType = OpusNRefType15.Bitt Then
                    If blnDirekteOppgjor Then
                        rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf eRegningType = OpusNRefType15.BittF And eOrtoProsent = 100 Then
                    If blnDirekteOppgjor Then
                        rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf eRegningType = OpusNRefType15.BittF And eOrtoProsent <> 100 Then
                    rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    If blnDirekteOppgjor Then
                        If blnFrikort Then
                            If BNum(rate(I)) < BNum(rs.Fields("FKHon").Value) Then
                                If eOrtoProsentSingle = 6 Then
                                    refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)

                                Else
                                    refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                End If
                            Else
                                If eOrtoProsentSingle = 6 Then
                                    refund(I) = (DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(intAntall(I))) / 2
                                Else
                                    refund(I) = DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(intAntall(I))
                                End If

                            End If
                        Else
                            refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                        End If
                    Else
                        refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                Else
                    ' The remaining types are matched on the per-line type, so a line switched to
                    ' TUFKjort lands in the first case even on another kind of bill.
                    Select Case eRegningType

                        ' TUFKjort lines carry no refund: the rate is FKHon or FKHon1, and the
                        ' own-risk step then puts the whole rate in own risk, e.g. rate 450 gives
                        ' refund 0 and own risk 450.
                        Case OpusNRefType15.TUFKjort
                            If blnDirekteOppgjor Then
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                            refund(I) = 0
                        ' These types take FKHon2 as rate and compute the refund from RefHon times
                        ' quantity. For value 6 the refund is that product halved and rounded
                        ' down, e.g. RefHon 275 and quantity 1 give 137.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                            If eOrtoProsentSingle = 6 Then
                                If eRegningType = OpusNRefType15.PerioB Then
                                    ownrisk(I) = 0
                                Else
                                    ownrisk(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))
                                End If
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            Else
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            End If
                            ' With direct settlement and free card the rate comparison gives the
                            ' same result on both sides: half of RefHon times quantity rounded
                            ' down for value 6, otherwise RefHon times quantity.
                            If blnDirekteOppgjor Then
                                If blnFrikort Then
                                    If BNum(rate(I)) < BNum(rs.Fields("RefHon").Value) Then
                                        If eOrtoProsentSingle = 6 Then
                                            refund(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I)) / 2))
                                        Else
                                            refund(I) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I))
                                        End If
                                    Else
                                        If eOrtoProsentSingle = 6 Then
                                            refund(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I)) / 2))
                                        Else
                                            refund(I) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I))
                                        End If

                                    End If
                                Else 'Helt ordinær, ingen frikorttakst:
                                    ' Direct settlement without free card: a rate below RefHon
                                    ' gives FKHon as refund unless the value is 6; a rate at or
                                    ' above RefHon gives RefHon times quantity.
                                    If BNum(rate(I)) < BNum(rs.Fields("RefHon").Value) Then
                                        If eOrtoProsentSingle = 6 Then
                                            refund(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I)) / 2))
                                        Else
                                            refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If eOrtoProsentSingle = 6 Then
                                            refund(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I)) / 2))
                                        Else
                                            refund(I) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I))
                                        End If

                                    End If
                                End If
                            Else
                                ' Without direct settlement: value 6 gives half of RefHon times
                                ' quantity rounded down; otherwise a rate below RefHon gives
                                ' FKHon1 and a higher rate gives RefHon times quantity.
                                If eOrtoProsentSingle = 6 Then
                                    refund(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I)) / 2))
                                Else
                                    If CDbl(rate(I)) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    Else
                                        refund(I) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(intAntall(I))
                                    End If

                                End If
                            End If
                        ' All other types print the whole-krone part of FKHon2 as rate, e.g.
                        ' 812.60 gives 812, and take FKHon or FKHon1 as refund depending on direct
                        ' settlement.
                        Case Else
                            rate(I) = System.Math.Floor(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))
                            If blnDirekteOppgjor Then
                                refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' Own risk is rate minus refund. When both are negative the difference is kept as
                ' is, e.g. -500 and -400 give -100. Otherwise a refund above the rate is cut down
                ' to the rate with own risk 0, e.g. rate 300 and refund 350 give refund 300. For
                ' value 6 both are rounded down before subtracting, e.g. 412.50 and 206 give 206.
                ' PerioB lines always get 0 in this step.
                If BNum(rate(I)) < 0 And BNum(refund(I)) < 0 Then
                    If eRegningType = OpusNRefType15.PerioB Then
                        ownrisk(I) = 0
                    Else
                        ownrisk(I) = BNum(rate(I)) - BNum(refund(I))
                    End If
                Else
                    If BNum(rate(I)) < BNum(refund(I)) Then
                        refund(I) = BNum(rate(I))
                        ownrisk(I) = 0
                    Else
                        If eOrtoProsentSingle = 6 Then
                            If eRegningType = OpusNRefType15.PerioB Then
                                ownrisk(I) = 0
                            Else
                                ownrisk(I) = System.Math.Floor(CDec(BNum(rate(I)))) - System.Math.Floor(CDec(BNum(refund(I))))
                            End If
                        Else
                            If eRegningType = OpusNRefType15.PerioB Then
                                ownrisk(I) = 0
                            Else
                                ownrisk(I) = BNum(rate(I)) - BNum(refund(I))
                            End If

                        End If
                    End If
                End If
                ' Code 501 with direct settlement on a type accepted by IsRefTakst16 gets a blank
                ' rate; with free card its refund becomes RefHon and own risk FKHon2 minus RefHon,
                ' e.g. 150 and 120 give refund 120 and own risk 30. Without direct settlement the
                ' earlier amounts stand.
                If text(I) = "501" Then
                    'Teksten i opplysningskolonnen skal være tom for delta
                    'i oppbevaringsavgift så fremt en HON takst er brukt:
                    If blnDirekteOppgjor Then
                        If IsRefTakst16(eRegningType) Then
                            rate(I) = ""
                            If blnFrikort Then
                                refund(I) = BNum(rs.Fields("RefHon").Value)
                                '0710 15.02.15:
                                ownrisk(I) = BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst16(eRegningType) Then
                        End If
                    End If
                End If
                ' Codes 423 and 504 on IsRefTakst16 types get a blank rate and split FKHon2 into
                ' 80 percent refund rounded down and 20 percent own risk rounded up, e.g. 333
                ' gives 266 and 67; PerioB own risk is 0. Each sub-branch here applies the same
                ' split.
                If (text(I) = "423" Or text(I) = "504") Then
                    If IsRefTakst16(eRegningType) Then
                        If IsFrikortRef15(eRegningType, "") = True Then
                            If blnFrikort Then
                                'Frikort regning uten sluttutregning, settes bort for varslene:
                                rate(I) = ""
                                If blnDirekteOppgjor Then
                                    refund(I) = System.Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                    If eRegningType = OpusNRefType15.PerioB Then
                                        ownrisk(I) = 0
                                    Else
                                        ownrisk(I) = System.Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                Else
                                    refund(I) = System.Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                    If eRegningType = OpusNRefType15.PerioB Then
                                        ownrisk(I) = 0
                                    Else
                                        ownrisk(I) = System.Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            Else
                                rate(I) = ""
                                refund(I) = System.Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                If eRegningType = OpusNRefType15.PerioB Then
                                    ownrisk(I) = 0
                                Else
                                    ownrisk(I) = System.Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                End If
                            End If
                        Else
                            rate(I) = ""
                            refund(I) = System.Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                            If eRegningType = OpusNRefType15.PerioB Then
                                ownrisk(I) = 0
                            Else
                                ownrisk(I) = System.Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                            End If
                        End If
                    Else
                        ' On types IsRefTakst16 rejects, free-card types split FKHon2 80/20
                        ' without rounding when the bill has a free card, and otherwise show FKHon
                        ' as rate with refund and own risk blank. Other types show FKHon or FKHon1
                        ' as rate with refund and own risk 0.
                        If IsFrikortRef15(eRegningType, "") = True Then
                            If blnFrikort Then
                                refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If eRegningType = OpusNRefType15.PerioB Then
                                    ownrisk(I) = 0
                                Else
                                    ownrisk(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If

                            Else
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                refund(I) = ""
                                ownrisk(I) = ""
                            End If
                        Else

                            If blnDirekteOppgjor Then
                                If eRegningType = OpusNRefType15.TUF OrElse eRegningType = OpusNRefType15.TUFKjort Then
                                    refund(I) = 0
                                    rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                    refund(I) = 0
                                End If
                            ElseIf eRegningType = OpusNRefType15.TUF OrElse eRegningType = OpusNRefType15.TUFKjort Then
                                refund(I) = 0
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            Else
                                rate(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                refund(I) = 0
                            End If
                            ownrisk(I) = 0
                        End If
                    End If

                End If
                ' For occupational injury and sMT bills the listed codes replace the refund with
                ' FKHon or FKHon1 after own risk was computed, so own risk is not recalculated
                ' from the new refund.
                If eRegningType = OpusNRefType15.YrkesSkade Or eRegningType = OpusNRefType15.sMT Then
                    Select Case text(I)

                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            If blnDirekteOppgjor Then
                                refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                refund(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If


                    End Select
                End If

                ' Attrisjon and Hypo lines whose Hon is below RefBel minus RefHon times quantity,
                ' halved for value 6, get own risk of (FKHon2 minus FKHon) times quantity. E.g.
                ' value 6, RefBel 400, RefHon 200 and quantity 1 give a limit of 100, so Hon 80
                ' qualifies.
                If eRegningType = OpusNRefType15.Attrisjon Or eRegningType = OpusNRefType15.Hypo Then
                    If eOrtoProsentSingle = 6 Then

                        If BNum(rs.Fields("Hon").Value) < ((rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) / 2) * BNum(intAntall(I)) Then
                            ownrisk(I) = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(intAntall(I))
                        End If
                    Else
                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * BNum(intAntall(I)) Then
                            ownrisk(I) = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(intAntall(I))
                        End If

                    End If

                End If
                ' Attrisjon and Hypo lines with codes 705, 706 or 707 get a blank own risk. PerioB
                ' lines always get a blank own risk, except a 501 line whose stored Refusjon is
                ' 10, which moves FKHon2 into own risk with rate and refund 0.
                If eRegningType <> OpusNRefType15.PerioB Then
                    If eRegningType = OpusNRefType15.Attrisjon Or eRegningType = OpusNRefType15.Hypo Then
                        Select Case text(I)
                            Case "705", "706", "707"
                                ownrisk(I) = "" 'Settes tom for varsler og rekontroll Hypo/attrisjon
                        End Select
                    End If
                Else
                    'PERIO B GJELDER:
                    ownrisk(I) = ""
                    If text(I) = "501" And rs.Fields("Refusjon").Value = 10 Then
                        'Dette er pasienter kun med gratis 501 og ingen 501F
                        rate(I) = 0
                        refund(I) = 0
                        ownrisk(I) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If
                End If
                ' Totals take each line's final values, including all the overrides above.
                nTotRefund += BNum(refund(I))
                nTotOwnRisk += BNum(ownrisk(I))
                nTotRate += BNum(rate(I))
                ' Zero amounts are shown as empty cells; this comes after the totals, so the sums
                ' are unchanged.
                If refund(I) = "0" Then refund(I) = ""
                If ownrisk(I) = "0" Then ownrisk(I) = ""
                If rate(I) = "0" Then rate(I) = ""
                I = I + 1
                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing
            ' Back to the bill's own type, so the line-level TUFKjort switch does not reach the
            ' totals, the copy choice, the checkboxes or the columns.
            eRegningType = BillType
            ' Total own risk is zeroed for types IsRefTakst16 rejects, for the types listed below,
            ' for BittF and, after the branch, for PerioB. Only the remaining types keep it, and
            ' the kept value decides the sum fields and whether copy II is built.
            If Not IsRefTakst16(eRegningType) Then
                If eRegningType = OpusNRefType15.PerioB Then
                    nTotOwnRisk = 0
                Else
                    nTotOwnRisk = 0
                End If
            End If

            Select Case eRegningType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If eRegningType = OpusNRefType15.PerioB Then
                        nTotOwnRisk = 0
                    Else
                        nTotOwnRisk = 0
                    End If
                Case OpusNRefType15.YrkesSkade

                Case OpusNRefType15.TannskadeB

                Case OpusNRefType15.ErklYrkesskade

                Case Else

            End Select
            If eRegningType = OpusNRefType15.BittF Then
                nTotOwnRisk = 0
            End If
            ' Free-card bills quote refund plus own risk, others the refund alone, e.g. 1200 and
            ' 300 give 1500 with a free card and 1200 without.
            If blnFrikort Then
                sAmount = CStr(CDec(nTotRefund + nTotOwnRisk))
            Else
                sAmount = CStr(nTotRefund)
            End If
            ' The claim ID becomes the recipient number through implicit conversion under Option
            ' Strict Off.
            sRecipientNo = Orto

            If UpgradeSupport.objPas.ContactType = -32000 Then 'Ingen pasienter
                bForceNew = True
            Else
                If Not bForce Then

                    If blnFrikort Then
                        If Not blnDirekteOppgjor Then
                            bForceNew = True
                        End If
                    Else
                        If blnDirekteOppgjor Then
                            If nTotOwnRisk > 0 Then
                                bOK = True
                            End If
                        Else
                            bForceNew = True
                            If nTotOwnRisk > 0 Then
                                bOK = True
                            End If
                        End If
                    End If
                Else
                    bForceNew = True
                    If blnFrikort Then
                        bOK = False
                    Else
                        If nTotOwnRisk > 0 Then
                            bOK = True
                        End If
                    End If

                End If
            End If
        Else
            ' Blank form: both copies with one line page each. With nMaxCount 0 the row loop does
            ' not run, so those pages carry no line rows.
            bForceNew = True
            bOK = True
            op = 1
        End If
        ' PerioB total own risk is cleared on both paths, including blank forms.
        If eRegningType = OpusNRefType15.PerioB Then
            nTotOwnRisk = 0
        End If

        '///////////////////////////
        'LAGER TRYGDEFORMULAR 1:
        '///////////////////////////
        If bForceNew Then
            Dim rptTrygd0601 As New rptNoTRefusjon201
            With rptTrygd0601
                ' Names over 30 characters are set in 9 point, keeping the font family, style and
                ' unit.
                If pname.Length > 30 Then
                    .lblName.Font = New Font(.lblName.Font.Name, 9.0!, .lblName.Font.Style, .lblName.Font.Unit)
                End If
                .ID = sRecipientNo
                .Detail.Tag = TOCItem
                .lblName.Text = pname
                .lblSSN.Text = pssn
                .lblAddress.Text = paddr
                .lblDiagnosis.Text = pdiag
                .lblICD10.Text = sICD10
                .lblIssueDate.Text = sIssue
                .lblIssuedBy.Text = sIssuedBy
                ' Checkboxes and the HPR label are filled only for a real journal entry.
                If jrID > 0 Then
                    ' Bitt bills tick one of two boxes from blFriTaHensyn; exactly one Rettighet
                    ' box is ticked for each real entry.
                    If eRegningType = OpusNRefType15.Bitt Then
                        If blFriTaHensyn Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If


                    If blnRettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    ' One image per bill type; types not listed tick nothing. TUF and TUFKjort
                    ' share ImageTUF. sMT also fills the listed code, occupational injury the
                    ' teeth and decision date, and Bitt adds a subtype image for RefusjonOrto 1 to
                    ' 5.
                    Select Case eRegningType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sListedSmtCode
                            .ImageMedTilstand.Visible = True
                        Case OpusNRefType15.LKGSpalte

                            .ImageLeppeKjeveGane.Visible = True
                        Case OpusNRefType15.Kreft
                            .ImageSvulster.Visible = True
                        Case OpusNRefType15.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case OpusNRefType15.SAMK
                            .ImageAnomali.Visible = True
                        Case OpusNRefType15.PerioA
                            .ImagePerdoA.Visible = True
                        Case OpusNRefType15.PerioB
                            .ImagePerdoB.Visible = True
                        Case OpusNRefType15.TUF
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True

                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            Select Case eOrtoProsent
                                Case 3
                                    .Image11.Visible = True
                                Case 5
                                    .Image18.Visible = True
                                Case 2
                                    .Image13.Visible = True
                                Case 4
                                    .Image19.Visible = True
                                Case 1
                                    .Image15.Visible = True
                            End Select

                        Case OpusNRefType15.Attrisjon
                            .ImageAttrition.Visible = True
                        Case OpusNRefType15.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case OpusNRefType15.Allergi
                            .ImageAllergi.Visible = True
                        Case OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = sTenner15
                            .txtVedtaktsDatoNav.Text = sVedtaktsDatoNav
                        Case OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case OpusNRefType15.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case OpusNRefType15.ErklYrkesskade

                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap
                            .imgTanntap.Visible = True

                    End Select

                    .lblTannlegeHpr.Text = sHPR
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                ' Initial caption from sAmount; each branch of the block below replaces it.
                .CanvasTag = pname & ", kr " & sAmount

                ' Because + binds tighter than &, the totals are summed before being appended,
                ' e.g. refund 1200 and own risk 300 give "name, kr 1500". IsRefTakst16 types quote
                ' the refund, plus own risk with a free card, except BittF at 100, which adds the
                ' rate too; other types add rate, refund and own risk.
                If IsRefTakst16(eRegningType) Then
                    If eRegningType = OpusNRefType15.BittF Then
                        If eOrtoProsent = 100 Then
                            .CanvasTag = pname & ", kr " & BNum(nTotRate) + BNum(nTotRefund) + BNum(nTotOwnRisk)
                        Else
                            'Refusjon settes opp på begge deler, enkel sjekk for selvrisiko derfor:
                            If blnFrikort Then
                                .CanvasTag = pname & ", kr " & BNum(nTotRefund) + BNum(nTotOwnRisk)
                            Else
                                .CanvasTag = pname & ", kr " & BNum(nTotRefund)
                            End If
                        End If
                    Else
                        'Refusjon settes opp på begge deler, enkel sjekk for selvrisiko derfor:
                        If blnFrikort Then
                            .CanvasTag = pname & ", kr " & BNum(nTotRefund) + BNum(nTotOwnRisk)
                        Else
                            .CanvasTag = pname & ", kr " & BNum(nTotRefund)
                        End If
                    End If
                Else
                    .CanvasTag = pname & ", kr " & BNum(nTotRate) + BNum(nTotRefund) + BNum(nTotOwnRisk)
                End If

                ' Run renders this page now; the rendered line pages are appended to its document
                ' below.
                .sID = sRecipientNo
                .Run()


            End With
            ' nCount is the next line index to print and carries across pages; nCountO counts the
            ' rows placed on the current page.
            Dim rptTrygd0602 As rptNoTRefusjon202

            Dim nCount As Integer = 1
            Dim nCountO As Integer = 0


            ' One line page per block of 16 lines.
            For intOp As Integer = 1 To op
                rptTrygd0602 = New rptNoTRefusjon202
                nCountO = 0
                With rptTrygd0602

                    ' Both Ja/Nei pairs are set on every line page, not only on the first.
                    If bOKSluttregning Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If blnDirekteOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False
                    ' Starts where the previous page stopped and runs to the last line, leaving
                    ' early once 16 rows are placed.
                    Dim iCount As Integer = nCount
                    For iRow As Integer = iCount To nMaxCount
                        ' Slot on the page is the row index minus 16 per earlier page, e.g. row 17
                        ' on page 2 is slot 1 and row 20 is slot 4. The layout needs controls
                        ' numbered 1 to 16 with these names, or the lookup raises an error.
                        If intOp > 1 Then
                            I = iRow - (16 * (intOp - 1))
                        Else
                            I = iRow
                        End If

                        ' Dates were stored in the current Short Date format, so parsing with the
                        ' current culture reads them back before they are reformatted.
                        If dates(iRow) <> "" Then
                            .Fields.Add("txtDate" & I)
                            .Fields("txtDate" & I).Value = Date.Parse(dates(iRow).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & I).DataField = "txtDate" & I
                        End If
                        ' Each cell is a new report field bound by name to the Detail control with
                        ' the same slot name.
                        .Fields.Add("txtTooth" & I)
                        .Fields("txtTooth" & I).Value = tooth(iRow)
                        .Detail.Controls("txtTooth" & I).DataField = "txtTooth" & I
                        .Fields.Add("txtText" & I)
                        .Fields("txtText" & I).Value = text(iRow)
                        .Detail.Controls("txtText" & I).DataField = "txtText" & I

                        ' Column choice uses the bill's type: PerioA and SAMK show refund and own
                        ' risk, BittF shows rate at 100 and refund otherwise, the listed types
                        ' show refund only, and all others show rate only. No other type prints
                        ' own risk.
                        Select Case eRegningType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & I)
                                .Fields("txtRefund" & I).Value = refund(iRow)
                                .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I
                                .Fields.Add("txtOwnRisk" & I)
                                .Fields("txtOwnRisk" & I).Value = ownrisk(iRow)
                                .Detail.Controls("txtOwnRisk" & I).DataField = "txtOwnRisk" & I
                            Case OpusNRefType15.BittF
                                If eOrtoProsent = 100 Then
                                    .Fields.Add("txtRate" & I)
                                    .Fields("txtRate" & I).Value = rate(iRow)
                                    .Detail.Controls("txtRate" & I).DataField = "txtRate" & I
                                Else
                                    .Fields.Add("txtRefund" & I)
                                    .Fields("txtRefund" & I).Value = refund(iRow)
                                    .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.PerioB
                                .Fields.Add("txtRefund" & I)
                                .Fields("txtRefund" & I).Value = refund(iRow)
                                .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I
                            Case Else
                                .Fields.Add("txtRate" & I)
                                .Fields("txtRate" & I).Value = rate(iRow)
                                .Detail.Controls("txtRate" & I).DataField = "txtRate" & I
                        End Select
                        ' Quantity is printed only when above 1.
                        If BNum(intAntall(iRow)) > 1 Then
                            .Fields.Add("txtAntall" & I)
                            .Fields("txtAntall" & I).Value = intAntall(iRow)
                            .Detail.Controls("txtAntall" & I).DataField = "txtAntall" & I

                        End If

                        nCount += 1

                        'Foretas sjekk av position på I i stedet:
                        nCountO += 1
                        ' Leaves after 16 rows; nCount already points to the first row of the next
                        ' page.
                        If nCountO = 16 Then Exit For
                    Next

                    ' Sums go only on the last page and use the same column as the lines. With a
                    ' free card, the total field shows refund plus own risk for free-card types
                    ' other than BittF, and for BittF when RefusjonOrto is 0.
                    If intOp = op Then
                        With rptTrygd0602
                            Select Case eRegningType
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = nTotRefund
                                    .txtSumOwnRisk.Text = nTotOwnRisk
                                Case OpusNRefType15.BittF
                                    If eOrtoProsent = 100 Then
                                        .txtSumHonorar.Text = nTotRate
                                    Else
                                        .txtSumRefund.Text = nTotRefund
                                    End If

                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.PerioB
                                    .txtSumRefund.Text = nTotRefund
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = nTotRate
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = nTotRate
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = nTotRate
                                Case Else
                                    .txtSumHonorar.Text = nTotRate
                            End Select
                            If blnFrikort Then
                                'Dette settes inn for regningstypen med frikort!!!!
                                If IsFrikortRef15(eRegningType, "") = True And eRegningType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = nTotRefund + nTotOwnRisk
                                ElseIf eRegningType = OpusNRefType15.BittF And eOrtoProsent = 0 Then
                                    .txtSumTotal.Text = nTotRefund + nTotOwnRisk
                                End If
                            End If
                        End With

                    End If
                    ' Dentist details and ID repeat on every line page.
                    .lblDate.Text = sDate
                    .lblDentistName.Text = sWorker
                    .lblDentistTel.Text = sTel
                    .lblDentistAddress.Text = sAddr
                    .lblDentistPostOffice.Text = sPostAddr
                    .lblID.Text = "ID: " & sRecipientNo
                    ' HPR here comes from WkrPrint, loaded while reading the claim; blank forms
                    ' leave it empty.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Label155.Text = sMerknad
                    .Run()
                    rptTrygd0601.Document.Pages.AddRange(rptTrygd0602.Document.Pages)
                End With

            Next

            SkrivNoTrygdSkjema22 = rptTrygd0601
            If PrintRpt Then
                ' The job name is the document title with the claim number appended directly, e.g.
                ' ID 123 gives "...Del I123".
                PrintUI.PrintReport(rptTrygd0601, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sRecipientNo, PrintType.CheckSilentSet)
            End If

            ' Lets the UI process pending messages between the two copies.
            System.Windows.Forms.Application.DoEvents()
        End If
        '///////////////////////////
        'LAGER TRYGDEFORMULAR 2 - SI KLAR OVER COPY 1 or II:
        '///////////////////////////
        If bOK Then
            Dim rptTrygd0601 As New rptNoTRefusjon201
            With rptTrygd0601
                .ID = sRecipientNo
                .Detail.Tag = TOCItem
                .lblName.Text = pname
                .lblSSN.Text = pssn
                .lblAddress.Text = paddr
                .lblDiagnosis.Text = pdiag
                .lblICD10.Text = sICD10
                .lblIssueDate.Text = sIssue
                .lblIssuedBy.Text = sIssuedBy
                If jrID > 0 Then
                    If eRegningType = OpusNRefType15.Bitt Then
                        If blFriTaHensyn Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If blnRettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    Select Case eRegningType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sListedSmtCode
                            .ImageMedTilstand.Visible = True
                        Case OpusNRefType15.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True
                        Case OpusNRefType15.Kreft
                            .ImageSvulster.Visible = True
                        Case OpusNRefType15.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case OpusNRefType15.SAMK
                            .ImageAnomali.Visible = True
                        Case OpusNRefType15.PerioA
                            .ImagePerdoA.Visible = True
                        Case OpusNRefType15.PerioB
                            .ImagePerdoB.Visible = True
                        Case OpusNRefType15.TUF
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True

                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            Select Case eOrtoProsent
                                Case 3
                                    .Image11.Visible = True
                                Case 5
                                    .Image18.Visible = True
                                Case 2
                                    .Image13.Visible = True
                                Case 4
                                    .Image19.Visible = True
                                Case 1
                                    .Image15.Visible = True
                            End Select

                        Case OpusNRefType15.Attrisjon
                            .ImageAttrition.Visible = True
                        Case OpusNRefType15.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case OpusNRefType15.Allergi
                            .ImageAllergi.Visible = True
                        Case OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = sTenner15 '   Tenner
                            .txtVedtaktsDatoNav.Text = sVedtaktsDatoNav
                        Case OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case OpusNRefType15.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap
                            .imgTanntap.Visible = True

                    End Select
                    .lblTannlegeHpr.Text = sHPR
                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                .CanvasTag = pname & ", kr " & sAmount
                If IsRefTakst16(eRegningType) Then
                    If eRegningType = OpusNRefType15.BittF Then
                        If eOrtoProsent = 100 Then
                            .CanvasTag = pname & ", kr " & BNum(nTotRate) + BNum(nTotRefund) + BNum(nTotOwnRisk)
                        Else
                            'Refusjon settes opp på begge deler, enkel sjekk for selvrisiko derfor:
                            If blnFrikort Then
                                .CanvasTag = pname & ", kr " & BNum(nTotRefund) + BNum(nTotOwnRisk)
                            Else
                                .CanvasTag = pname & ", kr " & BNum(nTotRefund)
                            End If
                        End If
                    Else
                        'Refusjon settes opp på begge deler, enkel sjekk for selvrisiko derfor:
                        If blnFrikort Then
                            .CanvasTag = pname & ", kr " & BNum(nTotRefund) + BNum(nTotOwnRisk)
                        Else
                            .CanvasTag = pname & ", kr " & BNum(nTotRefund)
                        End If
                    End If
                Else
                    .CanvasTag = pname & ", kr " & BNum(nTotRate) + BNum(nTotRefund) + BNum(nTotOwnRisk)
                End If
                .sID = sRecipientNo
                .Run()


            End With
            Dim rptTrygd0602 As rptNoTRefusjon202
            ' Fresh counters: copy II pages the same lines again from the first row.
            Dim nCount As Integer = 1
            Dim nCountO As Integer = 0

            ' Copy II builds its own line pages from the same arrays, so both copies show
            ' identical lines and sums.
            For intOp As Integer = 1 To op
                rptTrygd0602 = New rptNoTRefusjon202
                nCountO = 0
                With rptTrygd0602

                    If bOKSluttregning Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If blnDirekteOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    .imgCopyI.Visible = False
                    .imgCopyII.Visible = True

                    Dim iCount As Integer = nCount
                    For iRow As Integer = iCount To nMaxCount
                        If intOp > 1 Then
                            I = iRow - (16 * (intOp - 1))
                        Else
                            I = iRow
                        End If
                        If dates(iRow) <> "" Then
                            .Fields.Add("txtDate" & I)
                            .Fields("txtDate" & I).Value = Date.Parse(dates(iRow).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & I).DataField = "txtDate" & I
                        End If

                        .Fields.Add("txtTooth" & I)
                        .Fields("txtTooth" & I).Value = tooth(iRow)
                        .Detail.Controls("txtTooth" & I).DataField = "txtTooth" & I

                        .Fields.Add("txtText" & I)
                        .Fields("txtText" & I).Value = text(iRow)
                        .Detail.Controls("txtText" & I).DataField = "txtText" & I

                        Select Case eRegningType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & I)
                                .Fields("txtRefund" & I).Value = refund(iRow)
                                .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I

                                .Fields.Add("txtOwnRisk" & I)
                                .Fields("txtOwnRisk" & I).Value = ownrisk(iRow)
                                .Detail.Controls("txtOwnRisk" & I).DataField = "txtOwnRisk" & I
                            Case OpusNRefType15.BittF
                                If eOrtoProsent = 100 Then
                                    .Fields.Add("txtRate" & I)
                                    .Fields("txtRate" & I).Value = rate(iRow)
                                    .Detail.Controls("txtRate" & I).DataField = "txtRate" & I
                                Else
                                    .Fields.Add("txtRefund" & I)
                                    .Fields("txtRefund" & I).Value = refund(iRow)
                                    .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.PerioB
                                .Fields.Add("txtRefund" & I)
                                .Fields("txtRefund" & I).Value = refund(iRow)
                                .Detail.Controls("txtRefund" & I).DataField = "txtRefund" & I
                            Case Else
                                .Fields.Add("txtRate" & I)
                                .Fields("txtRate" & I).Value = rate(iRow)
                                .Detail.Controls("txtRate" & I).DataField = "txtRate" & I
                        End Select
                        If BNum(intAntall(iRow)) > 1 Then
                            .Fields.Add("txtAntall" & I)
                            .Fields("txtAntall" & I).Value = intAntall(iRow)
                            .Detail.Controls("txtAntall" & I).DataField = "txtAntall" & I
                        End If
                        nCount += 1

                        'Foretas sjekk av position på I i stedet:
                        nCountO += 1
                        If nCountO = 16 Then Exit For
                    Next
                    ' Same last-page sums as copy I.
                    If intOp = op Then
                        With rptTrygd0602
                            Select Case eRegningType
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = nTotRefund
                                    .txtSumOwnRisk.Text = nTotOwnRisk
                                Case OpusNRefType15.BittF
                                    If eOrtoProsent = 100 Then
                                        .txtSumHonorar.Text = nTotRate
                                    Else
                                        .txtSumRefund.Text = nTotRefund
                                    End If
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.PerioB
                                    .txtSumRefund.Text = nTotRefund
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = nTotRate
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = nTotRate
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = nTotRate
                                Case Else
                                    .txtSumHonorar.Text = nTotRate
                            End Select
                            If blnFrikort Then
                                'Ortodonti ikke tatt med i denne delen:
                                If IsFrikortRef15(eRegningType, "") = True And eRegningType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = nTotRefund + nTotOwnRisk
                                ElseIf eRegningType = OpusNRefType15.BittF And eOrtoProsent = 0 Then
                                    .txtSumTotal.Text = nTotRefund + nTotOwnRisk
                                End If
                            End If
                        End With

                    End If
                    .lblDate.Text = sDate
                    .lblDentistName.Text = sWorker
                    .lblDentistTel.Text = sTel
                    .lblDentistAddress.Text = sAddr
                    .lblDentistPostOffice.Text = sPostAddr
                    .lblID.Text = "ID: " & sRecipientNo
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Run()

                    rptTrygd0601.Document.Pages.AddRange(rptTrygd0602.Document.Pages)
                End With

            Next


            If bForceNew And Not PrintRpt Then
                SkrivNoTrygdSkjema22.Document.Pages.AddRange(rptTrygd0601.Document.Pages)
            Else
                SkrivNoTrygdSkjema22 = rptTrygd0601
            End If
            If PrintRpt Then
                PrintUI.PrintReport(rptTrygd0601, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sRecipientNo, PrintType.CheckSilentSet)
            End If

            System.Windows.Forms.Application.DoEvents()
        End If
        Exit Function

ErrorHandler:
        ' rs may be Nothing after the line loop, or already closed, so both are checked before
        ' closing.
        If Not rs Is Nothing AndAlso rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
        ' Shows the error with this function's name and clears it; the function then returns the
        ' report assigned so far.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema22")
        Err.Clear()

    End Function

End Module
