' Places per-tooth graphics on the rpt_TSkjema report from the TJournal rows of one form.
' SettTenner reads the rows whose SkjemaID equals the class-level TSkjemaID through the shared
' UpgradeSupport.AdoCon connection. It maps each row's Tann number to a fixed set of named report
' controls and hands the row's Kode to SettGrafikk together with that tooth's Tann control. The
' flag columns Imp, Klamme and Feste decide whether the matching I, K and F controls are moved to
' the tooth's vertical position. TSkjemaID must hold the wanted form id before SettTenner runs,
' since it is read directly into the query.
Partial Public Class rpt_TSkjema
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Gives each listed tooth its graphic and marker positions in one pass over the query result,
    ''' changing only report controls through SettGrafikk and the Top assignments. A control for a
    ''' tooth with no row, or a marker whose flag is zero, keeps the Top it already had, because the
    ''' method never resets any control.
    ''' </summary>
    Private Sub SettTenner()
        Dim RS As New ADODB.Recordset
        ' The form id is joined into the SQL text as-is, so TSkjemaID alone decides which rows
        ' come back. Ordering by Tann makes rows arrive in ascending tooth number, so when one
        ' tooth has several rows the last row's SettGrafikk call runs last. Open sits before Try,
        ' so an exception raised here leaves the method without entering the Finally block.
        RS.Open("Select * From TJournal Where SkjemaID=" & TSkjemaID & " Order By Tann", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Try
        ' An empty result starts with EOF already True, so the body never runs, no control is
        ' touched, and the recordset is still closed.
        Do While RS.EOF = False
            ' CInt turns the field value into an Integer for the Case match; a Null Tann cannot be
            ' converted and raises an exception, and the Finally block closes the recordset as it
            ' propagates.
            Select Case CInt(RS.Fields("Tann").Value)
                ' Every Case has the same shape: the Tann control of that number gets the row's
                ' Kode via SettGrafikk, then each nonzero flag column sets the I, K or F control
                ' of the same number to that Tann control's Top.
                Case 11
                    SettGrafikk(Tann11, RS.Fields("Kode").Value)
                    ' Only Top is copied, so the marker lines up vertically with its tooth while
                    ' its horizontal position stays as laid out.
                    If RS.Fields("Imp").Value <> 0 Then I11.Top = Tann11.Top
                    If RS.Fields("Klamme").Value <> 0 Then K11.Top = Tann11.Top
                    If RS.Fields("Feste").Value <> 0 Then F11.Top = Tann11.Top
                Case 12
                    SettGrafikk(Tann12, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I12.Top = Tann12.Top
                    If RS.Fields("Klamme").Value <> 0 Then K12.Top = Tann12.Top
                    If RS.Fields("Feste").Value <> 0 Then F12.Top = Tann12.Top
                Case 13
                    SettGrafikk(Tann13, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I13.Top = Tann13.Top
                    If RS.Fields("Klamme").Value <> 0 Then K13.Top = Tann13.Top
                    If RS.Fields("Feste").Value <> 0 Then F13.Top = Tann13.Top
                Case 14
                    SettGrafikk(Tann14, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I14.Top = Tann14.Top
                    If RS.Fields("Klamme").Value <> 0 Then K14.Top = Tann14.Top
                    If RS.Fields("Feste").Value <> 0 Then F14.Top = Tann14.Top
                Case 15
                    SettGrafikk(Tann15, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I15.Top = Tann15.Top
                    If RS.Fields("Klamme").Value <> 0 Then K15.Top = Tann15.Top
                    If RS.Fields("Feste").Value <> 0 Then F15.Top = Tann15.Top
                Case 16
                    SettGrafikk(Tann16, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I16.Top = Tann16.Top
                    If RS.Fields("Klamme").Value <> 0 Then K16.Top = Tann16.Top
                    If RS.Fields("Feste").Value <> 0 Then F16.Top = Tann16.Top
                Case 17
                    SettGrafikk(Tann17, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I17.Top = Tann17.Top
                    If RS.Fields("Klamme").Value <> 0 Then K17.Top = Tann17.Top
                    If RS.Fields("Feste").Value <> 0 Then F17.Top = Tann17.Top
                Case 18
                    SettGrafikk(Tann18, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I18.Top = Tann18.Top
                    If RS.Fields("Klamme").Value <> 0 Then K18.Top = Tann18.Top
                    If RS.Fields("Feste").Value <> 0 Then F18.Top = Tann18.Top

                ' Numbers 21 to 28 form the second group of eight; as in the first group, the tens
                ' digit picks the group and the units digit the position 1 to 8 within it.
                Case 21
                    SettGrafikk(Tann21, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I21.Top = Tann21.Top
                    If RS.Fields("Klamme").Value <> 0 Then K21.Top = Tann21.Top
                    If RS.Fields("Feste").Value <> 0 Then F21.Top = Tann21.Top
                Case 22
                    SettGrafikk(Tann22, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I22.Top = Tann22.Top
                    If RS.Fields("Klamme").Value <> 0 Then K22.Top = Tann22.Top
                    If RS.Fields("Feste").Value <> 0 Then F22.Top = Tann22.Top
                ' Any nonzero value counts as set: a row with Tann 23, Imp 1, Klamme 0 and Feste 5
                ' moves I23 and F23 to Tann23.Top and leaves K23 where it was.
                Case 23
                    SettGrafikk(Tann23, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I23.Top = Tann23.Top
                    If RS.Fields("Klamme").Value <> 0 Then K23.Top = Tann23.Top
                    If RS.Fields("Feste").Value <> 0 Then F23.Top = Tann23.Top
                Case 24
                    SettGrafikk(Tann24, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I24.Top = Tann24.Top
                    If RS.Fields("Klamme").Value <> 0 Then K24.Top = Tann24.Top
                    If RS.Fields("Feste").Value <> 0 Then F24.Top = Tann24.Top
                Case 25
                    SettGrafikk(Tann25, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I25.Top = Tann25.Top
                    If RS.Fields("Klamme").Value <> 0 Then K25.Top = Tann25.Top
                    If RS.Fields("Feste").Value <> 0 Then F25.Top = Tann25.Top
                Case 26
                    SettGrafikk(Tann26, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I26.Top = Tann26.Top
                    If RS.Fields("Klamme").Value <> 0 Then K26.Top = Tann26.Top
                    If RS.Fields("Feste").Value <> 0 Then F26.Top = Tann26.Top
                Case 27
                    SettGrafikk(Tann27, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I27.Top = Tann27.Top
                    If RS.Fields("Klamme").Value <> 0 Then K27.Top = Tann27.Top
                    If RS.Fields("Feste").Value <> 0 Then F27.Top = Tann27.Top
                Case 28
                    SettGrafikk(Tann28, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I28.Top = Tann28.Top
                    If RS.Fields("Klamme").Value <> 0 Then K28.Top = Tann28.Top
                    If RS.Fields("Feste").Value <> 0 Then F28.Top = Tann28.Top

                ' Third group, 31 to 38, with the same per-tooth steps and control naming.
                Case 31
                    SettGrafikk(Tann31, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I31.Top = Tann31.Top
                    If RS.Fields("Klamme").Value <> 0 Then K31.Top = Tann31.Top
                    If RS.Fields("Feste").Value <> 0 Then F31.Top = Tann31.Top
                Case 32
                    SettGrafikk(Tann32, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I32.Top = Tann32.Top
                    If RS.Fields("Klamme").Value <> 0 Then K32.Top = Tann32.Top
                    If RS.Fields("Feste").Value <> 0 Then F32.Top = Tann32.Top
                Case 33
                    SettGrafikk(Tann33, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I33.Top = Tann33.Top
                    If RS.Fields("Klamme").Value <> 0 Then K33.Top = Tann33.Top
                    If RS.Fields("Feste").Value <> 0 Then F33.Top = Tann33.Top
                Case 34
                    SettGrafikk(Tann34, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I34.Top = Tann34.Top
                    If RS.Fields("Klamme").Value <> 0 Then K34.Top = Tann34.Top
                    If RS.Fields("Feste").Value <> 0 Then F34.Top = Tann34.Top
                Case 35
                    SettGrafikk(Tann35, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I35.Top = Tann35.Top
                    If RS.Fields("Klamme").Value <> 0 Then K35.Top = Tann35.Top
                    If RS.Fields("Feste").Value <> 0 Then F35.Top = Tann35.Top
                Case 36
                    SettGrafikk(Tann36, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I36.Top = Tann36.Top
                    If RS.Fields("Klamme").Value <> 0 Then K36.Top = Tann36.Top
                    If RS.Fields("Feste").Value <> 0 Then F36.Top = Tann36.Top
                Case 37
                    SettGrafikk(Tann37, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I37.Top = Tann37.Top
                    If RS.Fields("Klamme").Value <> 0 Then K37.Top = Tann37.Top
                    If RS.Fields("Feste").Value <> 0 Then F37.Top = Tann37.Top
                Case 38
                    SettGrafikk(Tann38, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I38.Top = Tann38.Top
                    If RS.Fields("Klamme").Value <> 0 Then K38.Top = Tann38.Top
                    If RS.Fields("Feste").Value <> 0 Then F38.Top = Tann38.Top

                ' Fourth and last group, 41 to 48. A Tann value outside the four groups, such as
                ' 19, 30 or 51, matches no Case, so that row is skipped without error.
                Case 41
                    SettGrafikk(Tann41, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I41.Top = Tann41.Top
                    If RS.Fields("Klamme").Value <> 0 Then K41.Top = Tann41.Top
                    If RS.Fields("Feste").Value <> 0 Then F41.Top = Tann41.Top
                Case 42
                    SettGrafikk(Tann42, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I42.Top = Tann42.Top
                    If RS.Fields("Klamme").Value <> 0 Then K42.Top = Tann42.Top
                    If RS.Fields("Feste").Value <> 0 Then F42.Top = Tann42.Top
                Case 43
                    SettGrafikk(Tann43, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I43.Top = Tann43.Top
                    If RS.Fields("Klamme").Value <> 0 Then K43.Top = Tann43.Top
                    If RS.Fields("Feste").Value <> 0 Then F43.Top = Tann43.Top
                Case 44
                    SettGrafikk(Tann44, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I44.Top = Tann44.Top
                    If RS.Fields("Klamme").Value <> 0 Then K44.Top = Tann44.Top
                    If RS.Fields("Feste").Value <> 0 Then F44.Top = Tann44.Top
                Case 45
                    SettGrafikk(Tann45, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I45.Top = Tann45.Top
                    If RS.Fields("Klamme").Value <> 0 Then K45.Top = Tann45.Top
                    If RS.Fields("Feste").Value <> 0 Then F45.Top = Tann45.Top
                Case 46
                    SettGrafikk(Tann46, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I46.Top = Tann46.Top
                    If RS.Fields("Klamme").Value <> 0 Then K46.Top = Tann46.Top
                    If RS.Fields("Feste").Value <> 0 Then F46.Top = Tann46.Top
                Case 47
                    SettGrafikk(Tann47, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I47.Top = Tann47.Top
                    If RS.Fields("Klamme").Value <> 0 Then K47.Top = Tann47.Top
                    If RS.Fields("Feste").Value <> 0 Then F47.Top = Tann47.Top
                Case 48
                    SettGrafikk(Tann48, RS.Fields("Kode").Value)
                    If RS.Fields("Imp").Value <> 0 Then I48.Top = Tann48.Top
                    If RS.Fields("Klamme").Value <> 0 Then K48.Top = Tann48.Top
                    If RS.Fields("Feste").Value <> 0 Then F48.Top = Tann48.Top


            End Select
            ' Advancing sits outside the Select Case so skipped rows also move the cursor forward;
            ' inside it, an unmatched Tann would keep the loop on the same row forever.
            RS.MoveNext()
        Loop
        Finally
            ' Runs whether the loop finishes or a field read throws, so the recordset is released
            ' on every path that gets past Open.
            RS.Close()
        End Try

    End Sub

End Class
