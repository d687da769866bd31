' Builds the SQL that lists journal rows an incoming payment can be spread over, and routes a
' payment-division request to a per-country routine. DivideOpusPayment copies the language and
' classic connection string from the auto-reader settings, then calls DividePayment, which picks
' the country routine from modGeneral.OpusLang. Each private builder selects the caller's field
' list joined to per-journal sums from Payments (Inbet, InbetFK, InbetTeknik). Each also adds a
' Tillbakafort flag from the row text and a KelaHon column that only the Finnish branches fill,
' and filters by invoice, payment or other keys. All builders share one ORDER BY fragment, so
' changing that fragment changes the row order in every query.
Partial Public Module modDividePayment

#Region "Private Function"
    ''' <summary>
    ''' Returns an ORDER BY fragment with two keys: rows with negative Hon sort before all others,
    ''' then Kode 7500 or 7501 before other codes. For example, a row with Hon -50 and Kode 4200
    ''' comes before a row with Hon 100 and Kode 7500, and among non-negative rows a 7501 line comes
    ''' before a 4210 line. Callers append dato, J1.ID and sometimes other keys after it, so it must
    ''' stay a comma-separated list without its own ORDER BY.
    ''' </summary>
    Private Function GetDividePaymentSQLSortKodeString() As String
        Dim sReturn As String
        '=====================================================================================================================================================
        'In this case we lose "conditional output up to commission/KP on an unpaid first service line charge (usually Codes 7500 or 7501)"
        'We gain "better incoming prioritising to other  Codes (particularly engineer codes 42xx)
        '
        sReturn = " CASE WHEN J1.Hon < 0 THEN 0 ELSE 1 END, CASE WHEN J1.Kode IN (7500, 7501) THEN 0 ELSE 1 END "
        '=====================================================================================================================================================

        Return sReturn
    End Function

    ''' <summary>
    ''' Returns a computed column in the alias = expression form: Tillbakafort is 1 when J1.Tekst
    ''' starts with any of the four listed prefixes and 0 otherwise. A NULL Tekst also gives 0,
    ''' because LIKE on NULL is not true and falls to ELSE.
    ''' </summary>
    Private Function GetTillbakafortField() As String
        Dim sReturn As String = " Tillbakafort = CASE "
        ' Every WHEN returns 1, so their order does not matter; another prefix is added as one
        ' more WHEN before the ELSE.
        sReturn = sReturn & " WHEN (J1.Tekst LIKE 'Tilbake%') THEN 1 "
        sReturn = sReturn & " WHEN (J1.Tekst LIKE 'Återför%') THEN 1 "
        sReturn = sReturn & " WHEN (J1.Tekst LIKE 'Mitätöi%') THEN 1 "
        sReturn = sReturn & " WHEN (J1.Tekst LIKE 'Afturfær%') THEN 1 "
        sReturn = sReturn & " ELSE 0 END "
        Return sReturn
    End Function

    ''' <summary>
    ''' Builds the other-payer query, filtering by FaktID when it is non-zero, else by BetID when
    ''' that is non-zero; with both zero no branch runs and an empty string is returned. Rows whose
    ''' Kode equals oKodeAnnenBetalerAvs are left out. J2 sums only payment types 0 and 1 and is
    ''' grouped by Journal_ID and Type, so a journal row with payments of both types appears twice,
    ''' once per type. That is why J2.Type is selected and sorted on. J3 and J4 are grouped the same
    ''' way.
    ''' </summary>
    Private Function GetDividePaymentOtherPayerSQLString(ByVal lngFaktID As Long, ByVal lngBetID As Long, ByVal strFields As String) As String
        Dim sReturn As String = ""

        If modGeneral.OpusLang = enumLang.Fi Then
            If lngFaktID <> 0 Then
                ' KelaHon is the Hon of the Kode 32000 journal row on the same invoice; that
                ' subquery must yield at most one row or the database raises an error. HaveFaktHon
                ' is 0 when TransHon is NULL, else 1, and sorting it descending puts rows with a
                ' TransHon first among ties. Payment type 17 is summed into both InbetFK and
                ' InbetTeknik. Rows sort by Hon, then TransHon, and only after that by the shared
                ' Kode keys, HaveFaktHon, J2.Type, dato and ID.
                sReturn = sReturn & "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND FaktID = " & lngFaktID & ") AS KelaHon" &
                         ",J2.Type" & " ,HaveFaktHon = CASE " &
                         " WHEN J1.TransHon is NULL THEN 0 " &
                         " ELSE 1 END" &
                         " from " &
                         " ((Journal J1 Left join (Select Type,Journal_ID,sum(Hon) as Inbet from Payments Where Type in (0,1) " &
                         " group by  Journal_ID,type) as J2 on J1.ID = J2.Journal_ID) " &
                         " Left join (Select Type,Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by  Journal_ID,type) as J3 on J1.ID = J3.Journal_ID) " &
                         " Left join (Select Type,Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by  Journal_ID,type) as J4 on J1.ID = J4.Journal_ID " &
                         " where FaktID = " & lngFaktID & " AND J1.KODE <> " & oKodeAnnenBetalerAvs & "" &
                         " " & "Order by Hon, TransHon, " & GetDividePaymentSQLSortKodeString() & ", HaveFaktHon desc,J2.Type Desc , dato, J1.ID"
            ElseIf lngBetID <> 0 Then
                ' Same query keyed on BetID instead of FaktID, including the KelaHon subquery, so
                ' both copies must be changed together.
                sReturn = sReturn & "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND BetID = " & lngBetID & ") AS KelaHon" &
                ",J2.Type" & " ,HaveFaktHon = CASE " &
                        " WHEN J1.TransHon is NULL THEN 0 " &
                        " ELSE 1 END" &
                        " from " &
                        " ((Journal J1 Left join (Select Type,Journal_ID,sum(Hon) as Inbet from Payments Where Type in (0,1) " &
                        " group by  Journal_ID,type) as J2 on J1.ID = J2.Journal_ID) " &
                        " Left join (Select Type,Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by  Journal_ID,type) as J3 on J1.ID = J3.Journal_ID) " &
                        " Left join (Select Type,Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by  Journal_ID,type) as J4 on J1.ID = J4.Journal_ID " &
                        " where BetID = " & lngBetID & " AND J1.KODE <> " & oKodeAnnenBetalerAvs & "" &
                        " " & "Order by Hon, TransHon, " & GetDividePaymentSQLSortKodeString() & ", HaveFaktHon desc,J2.Type Desc ,dato, J1.ID"
            End If
        Else

            ' Non-Finnish languages build the same two queries but select NULL as KelaHon, keeping
            ' the same column set as the Finnish branch.
            If lngFaktID <> 0 Then
                sReturn = sReturn & "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                         ",J2.Type" & " ,HaveFaktHon = CASE " &
                         " WHEN J1.TransHon is NULL THEN 0 " &
                         " ELSE 1 END" &
                         " from " &
                         " ((Journal J1 Left join (Select Type,Journal_ID,sum(Hon) as Inbet from Payments Where Type in (0,1) " &
                         " group by  Journal_ID,type) as J2 on J1.ID = J2.Journal_ID) " &
                         " Left join (Select Type,Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by  Journal_ID,type) as J3 on J1.ID = J3.Journal_ID) " &
                         " Left join (Select Type,Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by  Journal_ID,type) as J4 on J1.ID = J4.Journal_ID " &
                         " where FaktID = " & lngFaktID & " AND J1.KODE <> " & oKodeAnnenBetalerAvs & "" &
                         " " & "Order by Hon, TransHon, " & GetDividePaymentSQLSortKodeString() & ", HaveFaktHon desc,J2.Type Desc , dato, J1.ID"
            ElseIf lngBetID <> 0 Then
                sReturn = sReturn & "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                ",J2.Type" & " ,HaveFaktHon = CASE " &
                        " WHEN J1.TransHon is NULL THEN 0 " &
                        " ELSE 1 END" &
                        " from " &
                        " ((Journal J1 Left join (Select Type,Journal_ID,sum(Hon) as Inbet from Payments Where Type in (0,1) " &
                        " group by  Journal_ID,type) as J2 on J1.ID = J2.Journal_ID) " &
                        " Left join (Select Type,Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by  Journal_ID,type) as J3 on J1.ID = J3.Journal_ID) " &
                        " Left join (Select Type,Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by  Journal_ID,type) as J4 on J1.ID = J4.Journal_ID " &
                        " where BetID = " & lngBetID & " AND J1.KODE <> " & oKodeAnnenBetalerAvs & "" &
                        " " & "Order by Hon, TransHon, " & GetDividePaymentSQLSortKodeString() & ", HaveFaktHon desc,J2.Type Desc ,dato,  J1.ID"
            End If
        End If
        Return sReturn
    End Function

    ''' <summary>
    ''' Builds the SFU query. For Norway, Sweden and Iceland, rows are picked by TVRID = lngAnBetID
    ''' and split by insurance system. With intInsuranceSystem equal to 200807, only rows whose
    ''' InsuranceSystem is 200807 are returned; with any other value, only rows whose
    ''' InsuranceSystem differs from it. Finland and all other languages ignore lngAnBetID and
    ''' intInsuranceSystem and use FaktID when non-zero, else BetID = lngID. Here J2 sums every
    ''' payment type per Journal_ID, so each journal row appears once.
    ''' </summary>
    Private Function GetDividePaymentSFUSQLString(ByVal lngAnBetID As Long, ByVal lngFaktID As Long, ByVal lngID As Long, ByVal strFields As String,
                                                  ByVal intInsuranceSystem As Integer) As String
        Dim sReturn As String

        If modGeneral.OpusLang = enumLang.No Or modGeneral.OpusLang = enumLang.Se Or modGeneral.OpusLang = enumLang.Is Then
            ' In VB comparison binds tighter than Not, so this reads as Not (intInsuranceSystem =
            ' 200807).
            If Not intInsuranceSystem = 200807 Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807 " &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807 " &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        ElseIf modGeneral.OpusLang = enumLang.Fi Then
            ' Finnish KelaHon comes from the Kode 32000 row on the same FaktID, or on BetID =
            ' lngID when lngFaktID is zero.
            If lngFaktID <> 0 Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND FaktID = " & lngFaktID & ") AS KelaHon" &
                " from " &
                " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                " where FaktID = " & lngFaktID & "" &
                " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND BetID = " & lngID & ") AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where BetID = " & lngID & "" &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        Else
            ' Remaining languages mirror the Finnish branch with NULL KelaHon. When lngFaktID is
            ' 0, lngID is used as given, so a zero lngID selects rows with BetID = 0.
            If lngFaktID <> 0 Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                " from " &
                " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                " where FaktID = " & lngFaktID & "" &
                " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where BetID = " & lngID & "" &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        End If

        Return sReturn
    End Function

    ''' <summary>
    ''' Builds the invoice query. With bPartialInvoice, the rows are those on invoice lngID plus the
    ''' Kode 3200 rows sharing a FaktID with journal row jrID, and KelaHon also keys on lngID;
    ''' otherwise only rows on invoice lngFaktID are returned. isRegress replaces each SUM(Hon) with
    ''' the constant 0. Each of Inbet, InbetFK and InbetTeknik is then 0 where its join finds
    ''' matching payments and NULL where it finds none.
    ''' </summary>
    Private Function GetDividePaymentInvoiceSQLString(ByVal bPartialInvoice As Boolean, ByVal jrID As Long, ByVal lngFaktID As Long, ByVal lngID As Long, strFields As String,
                                                      Optional isRegress As Boolean = False) As String
        Dim sReturn As String
        ' invoiceUR is spliced in as the aggregate of all three payment subqueries; it must stay a
        ' valid expression alongside their GROUP BY.
        Dim invoiceUR As String = "SUM(Hon)"

        If isRegress Then
            invoiceUR = "0"
        End If

        If bPartialInvoice Then
            If modGeneral.OpusLang = enumLang.Fi Then
                ' The OR brings in rows outside invoice lngID: the subquery looks up the FaktID of
                ' journal row jrID, and only rows on that invoice with KODE 3200 are added.
                ' Example: lngID = 10 and jrID on invoice 12 return every row of invoice 10 plus
                ' the 3200 rows of invoice 12.
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND FaktID = " & lngID & ") AS KelaHon" &
                " from " &
                " ((Journal J1 Left join (Select Journal_ID, " & invoiceUR & " as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                " Left join (Select Journal_ID, " & invoiceUR & " as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                " Left join (Select Journal_ID, " & invoiceUR & " as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                " where (FaktID = " & lngID & " OR (FaktID IN (SELECT FaktID FROM JOurnal where id = " & jrID & " ) AND KODE IN (3200))) " &
                " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                       " from " &
                       " ((Journal J1 Left join (Select Journal_ID, " & invoiceUR & " as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                       " Left join (Select Journal_ID, " & invoiceUR & " as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                       " Left join (Select Journal_ID, " & invoiceUR & " as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                       " where (FaktID = " & lngID & " OR (FaktID IN (SELECT FaktID FROM JOurnal where id = " & jrID & " ) AND KODE IN (3200))) " &
                       " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        Else
            ' A whole invoice filters and computes KelaHon by lngFaktID; lngID and jrID play no
            ' part on this path.
            If modGeneral.OpusLang = enumLang.Fi Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND FaktID = " & lngFaktID & ") AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID, " & invoiceUR & " as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID, " & invoiceUR & " as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID, " & invoiceUR & " as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where FaktID = " & lngFaktID & "" &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                    " from " &
                    " ((Journal J1 Left join (Select Journal_ID, " & invoiceUR & " as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                    " Left join (Select Journal_ID, " & invoiceUR & " as InbetFK from Payments Where Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                    " Left join (Select Journal_ID, " & invoiceUR & " as InbetTeknik from Payments Where Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                    " where FaktID = " & lngFaktID & "" &
                    " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        End If
        Return sReturn
    End Function

    ''' <summary>
    ''' Builds the payment-triggered query, listing the journal rows with a given BetID, plus
    ''' KelaHon for Finland. The test on jrID = lngTriggerID only chooses which variable is written
    ''' into the SQL. The first branch runs only when the two are equal, so the BetID filter and
    ''' KelaHon key always equal lngTriggerID.
    ''' </summary>
    Private Function GetDividePaymentJrSQLString(ByVal lngTriggerID As Long, ByVal jrID As Long, ByVal strFields As String) As String
        Dim sReturn As String

        If jrID = lngTriggerID Then
            If modGeneral.OpusLang = enumLang.Fi Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND BetID = " & jrID & ") AS KelaHon" &
                  " from " &
                  " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                  " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                  " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                  " where BetID = " & jrID & "" &
                  " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                  " from " &
                  " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                  " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                  " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                  " where BetID = " & jrID & "" &
                  " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"
            End If
        Else
            If modGeneral.OpusLang = enumLang.Fi Then
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ",(SELECT Hon FROM Journal WHERE Kode = 32000 AND BetID = " & lngTriggerID & ") AS KelaHon" &
                   " from " &
                   " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                   " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                   " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                   " where BetID = " & lngTriggerID & "" &
                   " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"

            Else
                sReturn = "Select " & strFields & ", " & GetTillbakafortField() & ", NULL AS KelaHon" &
                   " from " &
                   " ((Journal J1 Left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 on J1.ID = J2.Journal_ID) " &
                   " Left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 on J1.ID = J3.Journal_ID) " &
                   " Left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 on J1.ID = J4.Journal_ID " &
                   " where BetID = " & lngTriggerID & "" &
                   " Order by " & GetDividePaymentSQLSortKodeString() & ", dato, J1.ID"

            End If
        End If
        Return sReturn
    End Function

    ''' <summary>
    ''' Both ByRef outputs are set to 0 on entry, and nothing later in the Sub changes them, so
    ''' dblComp1 and dblComp2 come back as 0.
    ''' </summary>
    Private Sub GetDividePaymentCompensation(ByVal FDato As Object, ByVal bTVR99 As Boolean, ByVal lngTakstID As Long, ByVal strFordelning As String, ByVal dblHon As Double, ByVal dblFKHon As Double,
                                         ByVal dblFKHon2 As Double, ByVal bForHojd As Boolean, ByVal dtmJrDate As Date, ByVal lngKode As Long, ByVal lngOrgKode As Long,
                                         ByVal lngCodeX As Long, ByRef dblComp1 As Double, ByRef dblComp2 As Double, ByVal intInsuranceSystem As Integer, ByVal TVRID As Integer)

        dblComp1 = 0
        dblComp2 = 0

        ' Language 1 leaves right away; for any other value the Select matches no case and the Sub
        ' ends too, with both outputs still 0.
        Select Case modGeneral.OpusLang
            Case 1 'Sweden
                Exit Sub
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Entry point for the auto-reader. The language and classic connection string must be stored
    ''' before calling DividePayment, since it picks the country routine from the current language
    ''' value. The optional arguments pass straight through, with the same defaults of 0 and False
    ''' as DividePayment.
    ''' </summary>
    Public Sub DivideOpusPayment(autoReadSetting As clsUOAutoReader.AutoReadSettings, jrID As Long, dblHon As Double, Kode As Long, lngTriggerID As Long, Optional FaktID As Long = 0, Optional lngAnBetID As Long = 0, Optional InsuranceSystem As Long = 0, Optional isRegress As Boolean = False)
        OpusLang = autoReadSetting.OpusLang
        ConnectionStringClassic = autoReadSetting.ConnectionStringClassic
        DividePayment(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
    End Sub

    ''' <summary>
    ''' Dispatches on the numeric language code: each value from 0 to 5 goes to one country routine
    ''' with all arguments passed through. Any other value matches no case, so nothing runs and no
    ''' error is raised.
    ''' </summary>
    Public Sub DividePayment(ByVal jrID As Long, ByVal dblHon As Double, ByVal Kode As Long, ByVal lngTriggerID As Long,
                Optional ByVal FaktID As Long = 0, Optional ByVal lngAnBetID As Long = 0, Optional ByVal InsuranceSystem As Long = 0, Optional isRegress As Boolean = False)

        ' The cases use raw integers, so they must stay in step with the numeric values of the
        ' enumLang members compared elsewhere in this module.
        Select Case modGeneral.OpusLang
            Case 0 'Norway
                DividePaymentNo(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
            Case 1 'Sweden
                DividePaymentSe(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
            Case 2 'Denmark
                DividePaymentDk(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
            Case 3 'Finland
                DividePaymentFi(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
            Case 4 'Iceland
                DividePaymentIs(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
            Case 5
                DividePaymentEng(jrID, dblHon, Kode, lngTriggerID, FaktID, lngAnBetID, InsuranceSystem, isRegress)
        End Select
    End Sub

End Module
