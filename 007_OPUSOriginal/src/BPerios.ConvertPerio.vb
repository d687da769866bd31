' Converts perio data from old tables in three passes over ADO recordsets from objDB, and returns
' True when all three finish. Pass 1 reads each old perio row, packs its column groups into
' strings with ConvPerioValue and inserts a new row through InsertFromOldPerio. Passes 2 and 3
' read colour data and update rows by ID through UpdateFromOldFargePerioAndFargePerio_Seks.
' Identity insert is switched on before pass 1 and off before pass 2, and also off in the error
' handler. Any error skips the remaining passes, is reported through ClassError, and makes the
' function return False.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class BPerios

    Public Function ConvertPerio() As Boolean
        ' One recordset variable is reused by all three passes. It is closed and cleared at the
        ' end of each pass, so the error handler only sees a recordset from the pass that failed.
        Dim rs As Recordset
        ' An error anywhere jumps to the handler below, including inside ConvPerioValue or an
        ' objDB call. Rows already written in earlier passes or rows stay as they are.
        On Error GoTo ErrPeriosConvertPerio

        ' These strings are declared outside both loops and keep their values from one row and
        ' pass to the next. Every branch below therefore assigns each value it passes on.
        Dim tenner As String
        Dim tanngang As String
        Dim intervall As String
        Dim blodning As String
        Dim sondering As String
        Dim Midlgsk As String
        Dim Farge As String


        ' Switched on before pass 1, because only pass 1 inserts rows.
        objDB.SETIdentity_Insert(True, True)

        ' The pass number picks both the source query here and the conversion branch inside the
        ' row loop. Both Select Case blocks must keep the same numbering.
        For i As Short = 1 To 3
            Select Case i
                Case 1
                    rs = objDB.GetDataFromOldPerio(True)
                Case 2
                    ' Identity insert is turned off before the update passes start. It is not
                    ' turned off again after pass 3.
                    objDB.SETIdentity_Insert(False, True)
                    rs = objDB.GetDataFromOldFargePerio()
                Case 3
                    rs = objDB.GetDataFromOldFargePerio_Seks()
            End Select

            ' An empty source skips the row loop, but the recordset is still closed below.
            If Not rs.EOF Then
                Do While Not rs.EOF
                    Select Case i
                        Case 1
                            ' ConvPerioValue takes a mode code first and then the fields to pack.
                            ' Here mode 1 takes the eight PLI fields, and mode 2 on the next line
                            ' takes the eight GI fields.
                            tenner = ConvPerioValue(1, rs.Fields("PLI1"), rs.Fields("PLI2"), rs.Fields("PLI3"), rs.Fields("PLI4"), rs.Fields("PLI5"), rs.Fields("PLI6"), rs.Fields("PLI7"), rs.Fields("PLI8"))
                            tanngang = ConvPerioValue(2, rs.Fields("GI1"), rs.Fields("GI2"), rs.Fields("GI3"), rs.Fields("GI4"), rs.Fields("GI5"), rs.Fields("GI6"), rs.Fields("GI7"), rs.Fields("GI8"))
                            ' With AndAlso, the comparison with 6 only runs when PType is not
                            ' DBNull. A null PType falls through to the Else branch, the same as
                            ' any value other than 6.
                            If Not IsDBNull(rs.Fields("PType").Value) AndAlso rs.Fields("PType").Value = 6 Then
                                ' For a PType 6 row, each group uses its own columns. Mode 3 takes
                                ' twelve INV fields, mode 5 takes the 32 MOB fields with suffixes
                                ' 11-18, 21-28, 31-38 and 41-48, and mode 6 takes the matching 32
                                ' K fields.
                                blodning = ConvPerioValue(3, rs.Fields("INV16"), rs.Fields("INV17"), rs.Fields("INV18"), rs.Fields("INV26"), rs.Fields("INV27"), rs.Fields("INV28"), rs.Fields("INV36"), rs.Fields("INV37"), rs.Fields("INV38"), rs.Fields("INV46"), rs.Fields("INV47"), rs.Fields("INV48"))
                                sondering = ConvPerioValue(5, rs.Fields("MOB11"), rs.Fields("MOB12"), rs.Fields("MOB13"), rs.Fields("MOB14"), rs.Fields("MOB15"), rs.Fields("MOB16"), rs.Fields("MOB17"), rs.Fields("MOB18"), rs.Fields("MOB21"), rs.Fields("MOB22"), rs.Fields("MOB23"), rs.Fields("MOB24"), rs.Fields("MOB25"), rs.Fields("MOB26"), rs.Fields("MOB27"), rs.Fields("MOB28"), rs.Fields("MOB31"), rs.Fields("MOB32"), rs.Fields("MOB33"), rs.Fields("MOB34"), rs.Fields("MOB35"), rs.Fields("MOB36"), rs.Fields("MOB37"), rs.Fields("MOB38"), rs.Fields("MOB41"), rs.Fields("MOB42"), rs.Fields("MOB43"), rs.Fields("MOB44"), rs.Fields("MOB45"), rs.Fields("MOB46"), rs.Fields("MOB47"), rs.Fields("MOB48"))
                                intervall = ConvPerioValue(6, rs.Fields("K11"), rs.Fields("K12"), rs.Fields("K13"), rs.Fields("K14"), rs.Fields("K15"), rs.Fields("K16"), rs.Fields("K17"), rs.Fields("K18"), rs.Fields("K21"), rs.Fields("K22"), rs.Fields("K23"), rs.Fields("K24"), rs.Fields("K25"), rs.Fields("K26"), rs.Fields("K27"), rs.Fields("K28"), rs.Fields("K31"), rs.Fields("K32"), rs.Fields("K33"), rs.Fields("K34"), rs.Fields("K35"), rs.Fields("K36"), rs.Fields("K37"), rs.Fields("K38"), rs.Fields("K41"), rs.Fields("K42"), rs.Fields("K43"), rs.Fields("K44"), rs.Fields("K45"), rs.Fields("K46"), rs.Fields("K47"), rs.Fields("K48"))
                                ' Only a PType 6 row reads Midlgsk and Farge from its own columns.
                                Midlgsk = ConvPerioValue(8, rs.Fields("Plakk"))
                                ' Mode 10 is applied to the single Ret field.
                                Farge = ConvPerioValue(10, rs.Fields("Ret")) 'retester
                            Else
                                ' These are cleared so that a non-PType 6 row does not pass on the
                                ' Midlgsk and Farge values of an earlier PType 6 row.
                                Midlgsk = ""
                                Farge = ""
                                ' For other PType values, mode 4 is used. It takes INV16-28 but
                                ' swaps in MOB36-38 and MOB46-48 where the PType 6 branch uses
                                ' INV36-38 and INV46-48.
                                blodning = ConvPerioValue(4, rs.Fields("INV16"), rs.Fields("INV17"), rs.Fields("INV18"), rs.Fields("INV26"), rs.Fields("INV27"), rs.Fields("INV28"), rs.Fields("MOB36"), rs.Fields("MOB37"), rs.Fields("MOB38"), rs.Fields("MOB46"), rs.Fields("MOB47"), rs.Fields("MOB48"))
                                ' Mode 5 is used again, but the six MOB36-38 and MOB46-48 slots
                                ' are filled with the first character of INV36-38 and INV46-48. In
                                ' other words, this branch reads those two column families the
                                ' other way round.
                                sondering = ConvPerioValue(5, rs.Fields("MOB11"), rs.Fields("MOB12"), rs.Fields("MOB13"), rs.Fields("MOB14"), rs.Fields("MOB15"), rs.Fields("MOB16"), rs.Fields("MOB17"), rs.Fields("MOB18"), rs.Fields("MOB21"), rs.Fields("MOB22"), rs.Fields("MOB23"), rs.Fields("MOB24"), rs.Fields("MOB25"), rs.Fields("MOB26"), rs.Fields("MOB27"), rs.Fields("MOB28"), rs.Fields("MOB31"), rs.Fields("MOB32"), rs.Fields("MOB33"), rs.Fields("MOB34"), rs.Fields("MOB35"), Left(rs.Fields("INV36").Value, 1), Left(rs.Fields("INV37").Value, 1), Left(rs.Fields("INV38").Value, 1), rs.Fields("MOB41"), rs.Fields("MOB42"), rs.Fields("MOB43"), rs.Fields("MOB44"), rs.Fields("MOB45"), Left(rs.Fields("INV46").Value, 1), Left(rs.Fields("INV47").Value, 1), Left(rs.Fields("INV48").Value, 1))
                                ' Mode 7 replaces mode 6 for the same 32 K fields.
                                intervall = ConvPerioValue(7, rs.Fields("K11"), rs.Fields("K12"), rs.Fields("K13"), rs.Fields("K14"), rs.Fields("K15"), rs.Fields("K16"), rs.Fields("K17"), rs.Fields("K18"), rs.Fields("K21"), rs.Fields("K22"), rs.Fields("K23"), rs.Fields("K24"), rs.Fields("K25"), rs.Fields("K26"), rs.Fields("K27"), rs.Fields("K28"), rs.Fields("K31"), rs.Fields("K32"), rs.Fields("K33"), rs.Fields("K34"), rs.Fields("K35"), rs.Fields("K36"), rs.Fields("K37"), rs.Fields("K38"), rs.Fields("K41"), rs.Fields("K42"), rs.Fields("K43"), rs.Fields("K44"), rs.Fields("K45"), rs.Fields("K46"), rs.Fields("K47"), rs.Fields("K48"))
                            End If
                            ' The whole recordset is passed along with the packed strings, so
                            ' InsertFromOldPerio can read any other columns it needs from the
                            ' current row. Note the argument order: Farge comes before Midlgsk.
                            objDB.InsertFromOldPerio(rs, tenner, tanngang, blodning, sondering, intervall, Farge, Midlgsk, False)
                        Case 2
                            'oldFargePerio
                            Midlgsk = ConvPerioValue(9, rs.Fields("FargeK111"), rs.Fields("FargeK112"), rs.Fields("FargeK113"), rs.Fields("FargeK114"), rs.Fields("FargeK121"), rs.Fields("FargeK122"), rs.Fields("FargeK123"), rs.Fields("FargeK124"), rs.Fields("FargeK131"), rs.Fields("FargeK132"), rs.Fields("FargeK133"), rs.Fields("FargeK134"), rs.Fields("FargeK141"), rs.Fields("FargeK142"), rs.Fields("FargeK143"), rs.Fields("FargeK144"), rs.Fields("FargeK151"), rs.Fields("FargeK152"), rs.Fields("FargeK153"), rs.Fields("FargeK154"), rs.Fields("FargeK161"), rs.Fields("FargeK162"), rs.Fields("FargeK163"), rs.Fields("FargeK164"), rs.Fields("FargeK171"), rs.Fields("FargeK172"), rs.Fields("FargeK173"), rs.Fields("FargeK174"), rs.Fields("FargeK181"), rs.Fields("FargeK182"), rs.Fields("FargeK183"), rs.Fields("FargeK184"), rs.Fields("FargeK211"), rs.Fields("FargeK212"), rs.Fields("FargeK213"), rs.Fields("FargeK214"), rs.Fields("FargeK221"), rs.Fields("FargeK222"), rs.Fields("FargeK223"), rs.Fields("FargeK224"), rs.Fields("FargeK231"), rs.Fields("FargeK232"), rs.Fields("FargeK233"), rs.Fields("FargeK234"), rs.Fields("FargeK241"), rs.Fields("FargeK242"), rs.Fields("FargeK243"), rs.Fields("FargeK244"), rs.Fields("FargeK251"), rs.Fields("FargeK252"), rs.Fields("FargeK253"), rs.Fields("FargeK254"), rs.Fields("FargeK261"), rs.Fields("FargeK262"), rs.Fields("FargeK263"), rs.Fields("FargeK264"), rs.Fields("FargeK271"), rs.Fields("FargeK272"), rs.Fields("FargeK273"), rs.Fields("FargeK274"), rs.Fields("FargeK281"), rs.Fields("FargeK282"), rs.Fields("FargeK283"), rs.Fields("FargeK284"), rs.Fields("FargeK311"), rs.Fields("FargeK312"), rs.Fields("FargeK313"), rs.Fields("FargeK314"), rs.Fields("FargeK321"), rs.Fields("FargeK322"), rs.Fields("FargeK323"), rs.Fields("FargeK324"), rs.Fields("FargeK331"), rs.Fields("FargeK332"), rs.Fields("FargeK333"), rs.Fields("FargeK334"), rs.Fields("FargeK341"), rs.Fields("FargeK342"), rs.Fields("FargeK343"), rs.Fields("FargeK344"), rs.Fields("FargeK351"), rs.Fields("FargeK352"), rs.Fields("FargeK353"), rs.Fields("FargeK354"), rs.Fields("FargeK361"), rs.Fields("FargeK362"), rs.Fields("FargeK363"), rs.Fields("FargeK364"), rs.Fields("FargeK371"), rs.Fields("FargeK372"), rs.Fields("FargeK373"), rs.Fields("FargeK374"), rs.Fields("FargeK381"), rs.Fields("FargeK382"), rs.Fields("FargeK383"), rs.Fields("FargeK384"), rs.Fields("FargeK411"), rs.Fields("FargeK412"), rs.Fields("FargeK413"), rs.Fields("FargeK414"), rs.Fields("FargeK421"), rs.Fields("FargeK422"), rs.Fields("FargeK423"), rs.Fields("FargeK424"), rs.Fields("FargeK431"), rs.Fields("FargeK432"), rs.Fields("FargeK433"), rs.Fields("FargeK434"), rs.Fields("FargeK441"), rs.Fields("FargeK442"), rs.Fields("FargeK443"), rs.Fields("FargeK444"), rs.Fields("FargeK451"), rs.Fields("FargeK452"), rs.Fields("FargeK453"), rs.Fields("FargeK454"), rs.Fields("FargeK461"), rs.Fields("FargeK462"), rs.Fields("FargeK463"), rs.Fields("FargeK464"), rs.Fields("FargeK471"), rs.Fields("FargeK472"), rs.Fields("FargeK473"), rs.Fields("FargeK474"), rs.Fields("FargeK481"), rs.Fields("FargeK482"), rs.Fields("FargeK483"), rs.Fields("FargeK484"))
                            Farge = ConvPerioValue(12, rs.Fields("FargeK111"), rs.Fields("FargeK112"), rs.Fields("FargeK113"), rs.Fields("FargeK114"), rs.Fields("FargeK121"), rs.Fields("FargeK122"), rs.Fields("FargeK123"), rs.Fields("FargeK124"), rs.Fields("FargeK131"), rs.Fields("FargeK132"), rs.Fields("FargeK133"), rs.Fields("FargeK134"), rs.Fields("FargeK141"), rs.Fields("FargeK142"), rs.Fields("FargeK143"), rs.Fields("FargeK144"), rs.Fields("FargeK151"), rs.Fields("FargeK152"), rs.Fields("FargeK153"), rs.Fields("FargeK154"), rs.Fields("FargeK161"), rs.Fields("FargeK162"), rs.Fields("FargeK163"), rs.Fields("FargeK164"), rs.Fields("FargeK171"), rs.Fields("FargeK172"), rs.Fields("FargeK173"), rs.Fields("FargeK174"), rs.Fields("FargeK181"), rs.Fields("FargeK182"), rs.Fields("FargeK183"), rs.Fields("FargeK184"), rs.Fields("FargeK211"), rs.Fields("FargeK212"), rs.Fields("FargeK213"), rs.Fields("FargeK214"), rs.Fields("FargeK221"), rs.Fields("FargeK222"), rs.Fields("FargeK223"), rs.Fields("FargeK224"), rs.Fields("FargeK231"), rs.Fields("FargeK232"), rs.Fields("FargeK233"), rs.Fields("FargeK234"), rs.Fields("FargeK241"), rs.Fields("FargeK242"), rs.Fields("FargeK243"), rs.Fields("FargeK244"), rs.Fields("FargeK251"), rs.Fields("FargeK252"), rs.Fields("FargeK253"), rs.Fields("FargeK254"), rs.Fields("FargeK261"), rs.Fields("FargeK262"), rs.Fields("FargeK263"), rs.Fields("FargeK264"), rs.Fields("FargeK271"), rs.Fields("FargeK272"), rs.Fields("FargeK273"), rs.Fields("FargeK274"), rs.Fields("FargeK281"), rs.Fields("FargeK282"), rs.Fields("FargeK283"), rs.Fields("FargeK284"), rs.Fields("FargeK311"), rs.Fields("FargeK312"), rs.Fields("FargeK313"), rs.Fields("FargeK314"), rs.Fields("FargeK321"), rs.Fields("FargeK322"), rs.Fields("FargeK323"), rs.Fields("FargeK324"), rs.Fields("FargeK331"), rs.Fields("FargeK332"), rs.Fields("FargeK333"), rs.Fields("FargeK334"), rs.Fields("FargeK341"), rs.Fields("FargeK342"), rs.Fields("FargeK343"), rs.Fields("FargeK344"), rs.Fields("FargeK351"), rs.Fields("FargeK352"), rs.Fields("FargeK353"), rs.Fields("FargeK354"), rs.Fields("FargeK361"), rs.Fields("FargeK362"), rs.Fields("FargeK363"), rs.Fields("FargeK364"), rs.Fields("FargeK371"), rs.Fields("FargeK372"), rs.Fields("FargeK373"), rs.Fields("FargeK374"), rs.Fields("FargeK381"), rs.Fields("FargeK382"), rs.Fields("FargeK383"), rs.Fields("FargeK384"), rs.Fields("FargeK411"), rs.Fields("FargeK412"), rs.Fields("FargeK413"), rs.Fields("FargeK414"), rs.Fields("FargeK421"), rs.Fields("FargeK422"), rs.Fields("FargeK423"), rs.Fields("FargeK424"), rs.Fields("FargeK431"), rs.Fields("FargeK432"), rs.Fields("FargeK433"), rs.Fields("FargeK434"), rs.Fields("FargeK441"), rs.Fields("FargeK442"), rs.Fields("FargeK443"), rs.Fields("FargeK444"), rs.Fields("FargeK451"), rs.Fields("FargeK452"), rs.Fields("FargeK453"), rs.Fields("FargeK454"), rs.Fields("FargeK461"), rs.Fields("FargeK462"), rs.Fields("FargeK463"), rs.Fields("FargeK464"), rs.Fields("FargeK471"), rs.Fields("FargeK472"), rs.Fields("FargeK473"), rs.Fields("FargeK474"), rs.Fields("FargeK481"), rs.Fields("FargeK482"), rs.Fields("FargeK483"), rs.Fields("FargeK484"))
                            ' The row is updated by the source row's ID. Unlike pass 1, nothing is
                            ' inserted.
                            objDB.UpdateFromOldFargePerioAndFargePerio_Seks(rs.Fields("ID").Value, Farge, Midlgsk)
                        Case 3
                            ' Mode 11 packs the 32 tK fields into Farge only.
                            Farge = ConvPerioValue(11, rs.Fields("tK11"), rs.Fields("tK12"), rs.Fields("tK13"), rs.Fields("tK14"), rs.Fields("tK15"), rs.Fields("tK16"), rs.Fields("tK17"), rs.Fields("tK18"), rs.Fields("tK21"), rs.Fields("tK22"), rs.Fields("tK23"), rs.Fields("tK24"), rs.Fields("tK25"), rs.Fields("tK26"), rs.Fields("tK27"), rs.Fields("tK28"), rs.Fields("tK31"), rs.Fields("tK32"), rs.Fields("tK33"), rs.Fields("tK34"), rs.Fields("tK35"), rs.Fields("tK36"), rs.Fields("tK37"), rs.Fields("tK38"), rs.Fields("tK41"), rs.Fields("tK42"), rs.Fields("tK43"), rs.Fields("tK44"), rs.Fields("tK45"), rs.Fields("tK46"), rs.Fields("tK47"), rs.Fields("tK48"))
                            ' Pass 3 passes an empty Midlgsk to the same update method that pass 2
                            ' uses.
                            objDB.UpdateFromOldFargePerioAndFargePerio_Seks(rs.Fields("ID").Value, Farge, "")
                    End Select
                    ' Forgetting this call would loop forever on the same row.
                    rs.MoveNext()
                Loop
            End If
            ' The recordset is closed after each pass, before the next query replaces it.
            rs.Close()
            rs = Nothing
        Next

        ' Returning here keeps a successful run from falling into the error handler.
        Return True
ErrPeriosConvertPerio:
        ' In ADO, a State of 0 means closed. The check avoids closing a recordset twice and skips
        ' the call when the error came before any recordset was assigned.
        If rs IsNot Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing

        ' Identity insert is turned off in case the error happened during pass 1, while it was
        ' still on.
        objDB.SETIdentity_Insert(False, True)
        ClassError("BPerio2.Perios", "ConvertPerio", Err)
        ' Nothing converts to False for this Boolean function, so callers see a failure value
        ' after the error has been reported.
        Return Nothing
    End Function
End Class
