' Reverses journal rows against their invoice in the betaling table, and builds the tooth-type
' lookup array. Each Rev function first asks the user to confirm. It then opens the invoice row by
' FaktID, adjusts RestBel and clears Betalt while an amount is still outstanding. After saving, it
' calls modFaktura.DeleteDivisionPayment for the journal row. RevTap and RevAvrunding read the
' amount from the current row of objJr.rs, so that recordset must be positioned on the row being
' reversed. SettTypeTann fills the shared TypeTann array.
Imports OPUS.Original
Imports ADODB
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports RALLAVIK.UI.General
Imports RALLAVIK.BusinessLogic
Namespace Global.OPUS.Original
Partial Public Class Journal
	Inherits frmBase


    ' TypeTann (indexed by tooth number, filled by SettTypeTann) is declared in Journal.vb.


    Private Function RevTap(ByVal lngJRID As Integer, ByVal FaktID As Integer) As Boolean
        ' Nothing changes unless the user answers Yes; otherwise the function returns False.
        If UserMessage.ShowWarningQuestion(Me, LoadResString(4047)) = Windows.Forms.DialogResult.Yes Then
            Dim rsB As Recordset = New Recordset

            ' A keyset cursor with optimistic locking lets this row be edited in place and written
            ' back by Update.
            rsB.Open("Select RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If Not rsB.EOF Then
                ' Offsets RestBel by the negated Hon of the current journal row; for example Hon
                ' -300 on RestBel 0 gives RestBel 300, which then marks the invoice unpaid.
                rsB.Fields("RestBel").Value += (-1 * DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value))
                If rsB.Fields("RestBel").Value > 0 Then
                    rsB.Fields("Betalt").Value = False
                End If
                rsB.Update()

                ' True only when the invoice row was found and updated.
                RevTap = True
            Else
                ErrMod.ErrFantIkke()
            End If
            ' Runs whether or not the invoice row was found.
            modFaktura.DeleteDivisionPayment(lngJRID)

            rsB.Close()
            rsB = Nothing
        End If
    End Function



    ''' <summary>
    ''' Same steps as RevTap; only the confirmation text differs.
    ''' </summary>
    Private Function RevAvrunding(ByVal lngJRID As Integer, ByVal FaktID As Integer) As Boolean
        If UserMessage.ShowWarningQuestion(Me, LoadResString(4121)) = Windows.Forms.DialogResult.Yes Then
            Dim rsB As Recordset = New Recordset

            rsB.Open("Select RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If Not rsB.EOF Then
                rsB.Fields("RestBel").Value += (-1 * DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value))
                If rsB.Fields("RestBel").Value > 0 Then
                    rsB.Fields("Betalt").Value = False
                End If
                rsB.Update()

                RevAvrunding = True
            Else
                ErrMod.ErrFantIkke()
            End If
            modFaktura.DeleteDivisionPayment(lngJRID)

            rsB.Close()
            rsB = Nothing
        End If
    End Function
    ''' <summary>
    ''' The array is indexed by tooth number, and every index outside 11–18, 21–28, 31–38 and 41–48
    ''' stays Nothing.
    ''' </summary>
    Private Sub SettTypeTann()
        'Denne rutinen generer et array som inneholder koden for tanntype
        'i en journalrad. Indeksen er i henhold til Nortandkoden.
        ReDim TypeTann(88)
        Dim I As Short

        ' Positions 1–3 get "O" when the tens digit is 1 or 2 and "U" when it is 3 or 4, while
        ' positions 4–8 get "J" for every tens digit.
        For I = 11 To 13
            TypeTann(I) = "O"
        Next
        For I = 14 To 18
            TypeTann(I) = "J"
        Next

        For I = 21 To 23
            TypeTann(I) = "O"
        Next
        For I = 24 To 28
            TypeTann(I) = "J"
        Next


        For I = 31 To 33
            TypeTann(I) = "U"
        Next
        For I = 34 To 38
            TypeTann(I) = "J"
        Next

        For I = 41 To 43
            TypeTann(I) = "U"
        Next
        For I = 44 To 48
            TypeTann(I) = "J"
        Next


    End Sub


    ''' <summary>
    ''' Unlike RevTap and RevAvrunding, this rebuilds RestBel from the invoice amount Bel rather
    ''' than offsetting the current value.
    ''' </summary>
    Private Function RevInfridd(ByVal lngJRID As Integer, ByVal FaktID As Integer) As Boolean
        If UserMessage.ShowWarningQuestion(Me, LoadResString(9126)) = Windows.Forms.DialogResult.Yes Then
            Dim rsB As Recordset = New Recordset
            Dim strSQLQuery As String
            rsB.Open("Select PID, Bel, RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsB.EOF Then
                'UTVIDET 16.08.2012: Medlemskontingent
                'Hent summen av hoved- og tilleggstarifer for en pid for valgt faktura:
                Dim rsC As Recordset = New Recordset
                ' Sums Hon over code 3200 and the four PUB_ tariff codes, limited to the invoice's
                ' PID and this FaktID.
                strSQLQuery = "SELECT SUM(Hon) AS TotalAmount FROM Journal WHERE Kode IN (3200, " & PUB_HTARIF & ", " & PUB_TTARIF_1 & ", " & PUB_TTARIF_2 & ", " & PUB_TTARIF_3 & ") And PID = " & rsB.Fields("PID").Value & " And FaktID = " & FaktID
                rsC.Open(strSQLQuery, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                Dim dblTheHonoar As Double
                ' With no rows or a NULL sum, dblTheHonoar stays 0, so RestBel becomes just Bel.
                If Not rsC.EOF Then
                    If Not IsDBNull(rsC.Fields("totalamount").Value) Then
                        dblTheHonoar = rsC.Fields("totalamount").Value
                    End If
                End If
                rsC.Close()
                rsC = Nothing
                'slutt på medlemskontingent-utvidelsen 16.08.2012

                rsB.Fields("RestBel").Value = rsB.Fields("Bel").Value + dblTheHonoar
                ' For example, Bel 1000 with a summed Hon of -200 gives RestBel 800 and clears
                ' Betalt; a result of 0 or less leaves Betalt unchanged.
                If rsB.Fields("RestBel").Value > 0 Then
                    rsB.Fields("Betalt").Value = False
                End If
                rsB.Update()

                RevInfridd = True
            Else
                ErrMod.ErrFantIkke()
            End If
            modFaktura.DeleteDivisionPayment(lngJRID)

            rsB.Close()
            rsB = Nothing
        End If
    End Function
End Class
End Namespace
