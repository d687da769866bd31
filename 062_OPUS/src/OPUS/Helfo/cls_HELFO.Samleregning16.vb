' Builds a collective claim ("samleregning") for one invoice and returns it through the
' BehandlerKravHandler that was passed in. For a positive FaktID, it first reads the invoice's
' Journal entries to set the shared FraDato/TilDato period. It then walks the invoice's
' TKassen-linked Journal lines and adds each line's Hon amount to a per-refund-type subtotal,
' skipping lines that RolledBackRecord reports as rolled back. Only the overall Sum and line Count
' go into the claim, through CreateBehandlerKrav and then AddKrav. Any runtime error jumps to a
' handler that closes the date recordset and leaves without returning the handler.
Option Strict Off
Option Explicit On

Imports ChilkatDotNet4

Imports Microsoft.VisualBasic.ControlChars
Imports OPUS.UI.GUI
Imports ActiveReports.Document
Imports OPUS.Repository
Imports OPUS.GalbemexLink
Imports System.Windows.Forms

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

#Region "Private functions"



#End Region

#Region "SamleRegning"

    ''' <summary>
    ''' Of its parameters, the code below uses only BehandlerKrav and FaktID. The caller's handler
    ''' object is filled in and then returned. When FaktID is zero or negative, no database reads
    ''' happen, so the claim is created with Count 0 and Sum 0.
    ''' </summary>
    Public Function SkrivNoSamleregning16(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        ' Uses unstructured VB error handling, so a failure in any query or field read jumps
        ' straight to ErrorHandler and skips the claim creation at the end.
        On Error GoTo ErrorHandler

        ' Sum and Count start at their default of zero and change only inside the FaktID > 0
        ' branch. Together they are the two figures passed to AddKrav.
        Dim Sum As Double
        Dim Count As Long
        ' Rp is declared outside the FaktID block so that ErrorHandler can still reach it and pass
        ' it to LukkRecordset.
        Dim Rp As New ADODB.Recordset

        ' FaktID must be positive for any invoice data to be read. Otherwise execution goes
        ' straight to claim creation with zero totals.
        If FaktID > 0 Then
            'Get Fra-/tildato
            Dim Rs As New ADODB.Recordset
            ' Looks for the Kode 22000 Journal entry tied to this invoice. That entry is treated
            ' separately from the billed lines, and the Rv query below leaves it out of the
            ' totals.
            Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not (Rs.EOF) Then
                Dim tmpBID As Long = BNum(Rs.Fields("BID").Value)
                Dim tmpRID As Long = BNum(Rs.Fields("RID").Value)

                ' Joins the invoice's Journal rows to every Journal row sharing the same TVRID,
                ' sorted by Dato and then BehDato. The first and last rows of this ordering give
                ' the claim period.
                Rp.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not (Rp.EOF) Then
                    ' FraDato and TilDato are not declared in this method, so the period set here
                    ' outlives the call. A BehDato that IsDate rejects sets the bound to Nothing
                    ' instead of raising an error.
                    If IsDate(Rp.Fields("BehDato").Value) Then FraDato = CDate(Rp.Fields("BehDato").Value) Else FraDato = Nothing
                    ' MoveLast needs a scrollable cursor, which is why Rp is opened as a keyset
                    ' cursor. Because rows are ordered by Dato first, TilDato is the BehDato of
                    ' the row with the latest Dato, not necessarily the latest BehDato.
                    Rp.MoveLast()
                    If IsDate(Rp.Fields("BehDato").Value) Then TilDato = CDate(Rp.Fields("BehDato").Value) Else TilDato = Nothing
                Else
                    Dim tmpPeriod As String = Format(Rs.Fields("Dato").Value, "mmyy")
                End If
                Rp.Close()
            Else
                Dim tmpBID As Long = pubWID
                Dim tmpRID As Long = pubCID
                Dim tmpPeriod As String = Format(Today, "mmyy")
            End If
            Rs.Close()

            Dim Rv As New ADODB.Recordset
            ' Reads every billed line of the invoice except the Kode 22000 entry, together with
            ' the TKassen refund type, free-card date and RefusjonOrto code. The ordering groups
            ' lines by RegningType and then RefusjonOrto.
            Rv.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            Dim CommaSB As Double
            Dim PerioA As Double
            Dim PerioB As Double
            Dim SAMK As Double
            Dim BittF As Double
            Dim sMT As Double
            Dim YrkesSkade As Double
            Dim Krigspensjon As Double
            Dim IB As Double
            Dim Kreft As Double
            Dim Bitt15 As Double
            Dim Bitt25 As Double
            Dim Bitt40 As Double
            Dim Bitt60 As Double
            Dim Bitt100 As Double
            Dim TUF As Double
            Dim LKGSpalte As Double
            Dim Attrisjon As Double
            Dim Hypo As Double
            Dim Allergi As Double
            Dim TannskadeA As Double
            Dim TannskadeB As Double
            Dim MEvne As Double
            Dim ErklYrkesskade As Double
            Dim RøntgenLege As Double
            Dim Tanntap As Double

            Dim CanceledPerioA As Double
            Dim CanceledPerioB As Double
            Dim CanceledSAMK As Double
            Dim CanceledBittF As Double
            Dim CanceledsMT As Double
            Dim CanceledYrkesSkade As Double
            Dim CanceledKrigspensjon As Double
            Dim CanceledIB As Double
            Dim CanceledKreft As Double
            Dim CanceledBitt15 As Double
            Dim CanceledBitt25 As Double
            Dim CanceledBitt40 As Double
            Dim CanceledBitt60 As Double
            Dim CanceledBitt100 As Double
            Dim CanceledTUF As Double
            Dim CanceledLKGSpalte As Double
            Dim CanceledAttrisjon As Double
            Dim CanceledHypo As Double
            Dim CanceledAllergi As Double
            Dim CanceledTannskadeA As Double
            Dim CanceledTannskadeB As Double
            Dim CanceledMEvne As Double
            Dim CanceledErklYrkesskade As Double
            Dim CanceledRLege As Double
            Dim CanceledTanntap As Double

            Dim NoPasientAvtale As Double
            Dim CanceledNoPasientAvtale As Double

            Dim AllCanceled As Boolean = False

            ' Each line contributes at most once. A line counts only if it is not rolled back, and
            ' its Hon amount then goes into one subtotal (or none) and into Sum and Count.
            Do Until Rv.EOF
                Dim HonFakt As Boolean
                ' A line that RolledBackRecord flags is skipped completely, so it changes neither
                ' a subtotal nor Sum nor Count.
                If RolledBackRecord(Rv.Fields("ID").Value, Nothing) Then
                    HonFakt = False
                Else
                    HonFakt = True
                End If

                If HonFakt = True Then
                    Select Case Rv.Fields("Regningtype").Value
                        ' For these four refund types, a line with a non-empty PasFrikortDato is
                        ' pooled into NoPasientAvtale instead of its own type's subtotal. Only
                        ' lines with an empty PasFrikortDato reach the per-type Select below.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            If Not (BStr(Rv.Fields("PasFrikortDato").Value) = "") Then
                                NoPasientAvtale += BNum(Rv.Fields("Hon").Value)
                                If AllCanceled = True Then
                                    CanceledNoPasientAvtale += BNum(Rv.Fields("Hon").Value)
                                End If
                            Else
                                Select Case Rv.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA : PerioA += BNum(Rv.Fields("Hon").Value)
                                        If AllCanceled = True Then
                                            CanceledPerioA -= BNum(Rv.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.PerioB : PerioB += BNum(Rv.Fields("Hon").Value)
                                        If AllCanceled = True Then
                                            CanceledPerioB -= BNum(Rv.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.SAMK : SAMK += BNum(Rv.Fields("Hon").Value)
                                        If AllCanceled = True Then
                                            CanceledSAMK -= BNum(Rv.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType15.BittF : BittF += BNum(Rv.Fields("Hon").Value)
                                        If AllCanceled = True Then
                                            CanceledBittF -= BNum(Rv.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType15.sMT
                            sMT += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledsMT -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.YrkesSkade
                            YrkesSkade += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledYrkesSkade -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Krigspensjon
                            Krigspensjon += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledKrigspensjon -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.IB
                            IB += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledIB -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Kreft
                            Kreft += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledKreft -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Bitt
                            ' RefusjonOrto codes map to the Bitt buckets in this way: 3 to Bitt15,
                            ' 5 to Bitt25, 2 to Bitt40, 4 to Bitt60 and 1 to Bitt100. A Bitt line
                            ' with any other code lands in no bucket, but it is still added to Sum
                            ' and Count below.
                            Select Case BNum(Rv.Fields("RefusjonOrto").Value)
                                Case 3 : Bitt15 += BNum(Rv.Fields("Hon").Value)
                                    If AllCanceled = True Then
                                        CanceledBitt15 -= BNum(Rv.Fields("Hon").Value)
                                    End If
                                Case 5 : Bitt25 += BNum(Rv.Fields("Hon").Value)
                                    If AllCanceled = True Then
                                        CanceledBitt25 -= BNum(Rv.Fields("Hon").Value)
                                    End If
                                Case 2 : Bitt40 += BNum(Rv.Fields("Hon").Value)
                                    If AllCanceled = True Then
                                        CanceledBitt40 -= BNum(Rv.Fields("Hon").Value)
                                    End If
                                Case 4 : Bitt60 += BNum(Rv.Fields("Hon").Value)
                                    If AllCanceled = True Then
                                        CanceledBitt60 -= BNum(Rv.Fields("Hon").Value)
                                    End If
                                Case 1 : Bitt100 += BNum(Rv.Fields("Hon").Value)
                                    If AllCanceled = True Then
                                        CanceledBitt100 -= BNum(Rv.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType15.TUF
                            TUF += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledTUF -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.LKGSpalte
                            LKGSpalte += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledLKGSpalte -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeB
                            TannskadeB += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledTannskadeB -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Attrisjon
                            Attrisjon += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledAttrisjon -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Hypo
                            Hypo += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledHypo -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Allergi
                            Allergi += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledAllergi -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.TannskadeA
                            TannskadeA += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledTannskadeA -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.MEvne
                            MEvne += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledMEvne -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.ErklYrkesskade
                            ErklYrkesskade += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledErklYrkesskade -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.RøntgenLege
                            RøntgenLege += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledRLege -= BNum(Rv.Fields("Hon").Value)
                            End If
                        Case OpusNRefType15.Tanntap
                            Tanntap += BNum(Rv.Fields("Hon").Value)
                            If AllCanceled = True Then
                                CanceledTanntap -= BNum(Rv.Fields("Hon").Value)
                            End If
                    End Select

                    ' Sum and Count take every line that was not rolled back, including refund
                    ' types that matched no Case above. For example, lines with Hon 500, 300 and
                    ' 200 where the 300 line is rolled back give Sum 700 and Count 2.
                    If AllCanceled = False Then
                        Sum += BNum(Rv.Fields("Hon").Value)
                        Count += 1
                    End If
                End If
                Rv.MoveNext()
            Loop
            ' Rv is closed and released once all lines are read. Rs was already closed above.
            Rv.Close()
            Rv = Nothing

            Dim MyFaktID As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Processes pending Windows Forms messages before the claim is built, which keeps the UI
        ' responsive after the database reads.
        Application.DoEvents()

        ' The claim is created with an empty first argument and the bankAccount value. It has to
        ' exist before AddKrav adds the totals to it.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        ' Adds one entry with the line count, the summed Hon amount and the currency code "NOK".
        BehandlerKrav.AddKrav(Count, Sum, "NOK")

        Return BehandlerKrav

' Reached only through On Error. The error is cleared and Rp is closed, then the function ends
' without assigning a result, so the caller gets the return type's default value instead of the
' handler.
ErrorHandler:
        Err.Clear()
        LukkRecordset(Rp)

    End Function

#End Region

End Class
End Namespace
