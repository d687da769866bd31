Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Norsk.56.vb; they wait for the forms/reports frmNOTrygdRegning (issues 14, 15).
' Re-checked s7-T: Check_GyldigKombinasjon and Check_GyldigOppgjør (Norsk.56.vb) came back. 1 wait; first errors: HelfoStartOppgjorRegning: BC30389 'OPUS.Original.frmNOTrygdRegning.TaMedLinjer' is not accessible in this context because it is 'Private'.
Imports OPUS.Helfo
Imports System.Linq

Partial Module Norsk
    Sub HelfoStartOppgjorRegning(ByVal _direkte As Boolean, ByVal _pid As Int64, ByVal _rid As Int64, ByVal _bid As Int64, ByVal _tamedlinjetype As LinjeTyper)

        Try

            Dim rs As ADODB.Recordset
            Dim iStr As String
            Dim tmpfrm As frmNOTrygdRegning
            ' OrgKode separates line kinds. IkkeTilbakefort keeps only lines where OrgKode is
            ' null, Tilbakefort keeps only lines where it is set, and Begge adds no filter.
            Select Case _tamedlinjetype
                Case LinjeTyper.Begge
                    iStr = ""
                Case LinjeTyper.IkkeTilbakefort
                    iStr = " AND (OrgKode IS NULL) "

                Case LinjeTyper.Tilbakefort
                    iStr = " AND (NOT (OrgKode IS NULL)) "

            End Select

            ' Each step of 100 moves one insurance year, because OpusNInsuranceSystem codes are
            ' the year followed by "01". For example, 200701, 200801 and so on up to 202601 gives
            ' 20 passes. A new year needs both a new enum member and a new upper bound here.
            For y As Integer = OpusNInsuranceSystem.IS2007 To OpusNInsuranceSystem.IS2026 Step 100
                ' Only the 2007 pass also takes lines with InsuranceSystem = 0, so lines with no
                ' system set are settled as 2007. That pass also gives the form BID 0 instead of
                ' _bid.
                If y = OpusNInsuranceSystem.IS2007 Then
                    rs = New ADODB.Recordset
                    If _direkte Then
                        ' Direct settlement takes Debitering 'D', or 'F' with FKHon set. Lines
                        ' already tied to a TVRID, or with status P or STP, are never picked up
                        ' again.
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And (Insurancesystem=0 or InsuranceSystem=" & y & ")", AdoCon, 1, 3)
                    Else
                        ' Non-direct settlement takes an empty or null Debitering, or 'F' with
                        ' FKHon1 set.
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND ((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And (Insurancesystem=0 or InsuranceSystem=" & y & ")", AdoCon, 1, 3)
                    End If

                    If Not rs.EOF Then
                        tmpfrm = New frmNOTrygdRegning
                        tmpfrm.InsuranceSystem = CType(y, OpusNInsuranceSystem)
                        ' TaMedLinjer is only assigned for Tilbakefort, so the other choices leave
                        ' the form's own default.
                        If _tamedlinjetype = LinjeTyper.Tilbakefort Then tmpfrm.TaMedLinjer = LinjeTyper.Tilbakefort
                        tmpfrm.DirekteOppgjor = _direkte
                        tmpfrm.BID = 0
                        ' ShowDialog blocks, so the settlement forms open one after another in
                        ' ascending year order. A year with no matching lines opens no form.
                        tmpfrm.ShowDialog()
                        tmpfrm = Nothing

                    End If
                Else
                    rs = New ADODB.Recordset
                    If _direkte Then
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And InsuranceSystem=" & y, AdoCon, 1, 3)
                    Else
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND ((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And InsuranceSystem=" & y, AdoCon, 1, 3)
                    End If
                    If Not rs.EOF Then
                        tmpfrm = New frmNOTrygdRegning
                        tmpfrm.InsuranceSystem = CType(y, OpusNInsuranceSystem)
                        If _tamedlinjetype = LinjeTyper.Tilbakefort Then tmpfrm.TaMedLinjer = LinjeTyper.Tilbakefort
                        tmpfrm.DirekteOppgjor = _direkte
                        tmpfrm.BID = _bid
                        tmpfrm.ShowDialog()
                        tmpfrm = Nothing

                    End If
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

End Module
