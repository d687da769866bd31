Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Svensk.vb; they wait for what stands nowhere: FkPatientData.
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Module Svensk
    ''' <summary>
    ''' Returns the sum in compensation the patient is entitled to for given carence (egenavgift) and Delsumma.
    ''' First carence (ingående karens) is checked to see if any of it should be filled until na nedre ersankningsgrans, then
    ''' the incoming carence is checked against the upper compensationgrans and finally the rest of the incoming 
    ''' and/or outgoing carence is checked to see if both should be filled against each other.
    ''' </summary>
    ''' <param name="ingKarens"></param>
    ''' <param name="karens"></param>
    ''' <returns></returns>
    Public Function GetCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double) As Double
        Dim nedreErsankningsGrans As Double = -1
        Dim ovreErsankningsGrans As Double = -1

        Dim objpat As PatientHandler = OpusGlobal.Instance.ActiveCustomerHandler()
        Dim objfkpat = objpat.FkPatientData

        nedreErsankningsGrans = GetLowerCompensationLimit()

        ovreErsankningsGrans = GetUpperCompensationLimit()

        If ingKarens < 0 Then ingKarens = 0

        ' Calculate how much of the patients carence are over the upper limit.
        Dim minafakturerasOvreGrans As Double = ingKarens - ovreErsankningsGrans
        If minafakturerasOvreGrans < 0 Then minafakturerasOvreGrans = 0
        Dim förErsattningsBar As Double = ingKarens - nedreErsankningsGrans - minafakturerasOvreGrans
        If förErsattningsBar < 0 Then förErsattningsBar = 0
        ' Fullt ersättningsbart carens är det som blir kvar av inkommande carens
        Dim fulltErsattningsBar As Double = ingKarens - förErsattningsBar - minafakturerasOvreGrans

        Dim fulltErsAntal As Double = 0
        Dim fulltErsAvdrag As Double
        Dim fulltErsErsattning As Double
        Dim outgoingFörErsattningsBar As Double
        Dim outgoingFulltErsDelta As Double
        Dim ersattningsGillandeKarens As Double = karens
        If karens >= 0 Then

            ' Start with checking nedre ersankningsgrans
            If fulltErsattningsBar < nedreErsankningsGrans Then
                outgoingFörErsattningsBar = karens + fulltErsattningsBar - nedreErsankningsGrans

                If outgoingFörErsattningsBar > 0 Then
                    fulltErsAvdrag = karens - outgoingFörErsattningsBar
                Else
                    fulltErsAvdrag = karens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAvdrag
            End If

            ' Now check upper ersankningsgrans
            If förErsattningsBar < ovreErsankningsGrans - nedreErsankningsGrans Then
                outgoingFulltErsDelta = ersattningsGillandeKarens + förErsattningsBar - (ovreErsankningsGrans - nedreErsankningsGrans)

                If outgoingFulltErsDelta > 0 Then
                    fulltErsAntal = ersattningsGillandeKarens - outgoingFulltErsDelta
                Else
                    fulltErsAntal = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAntal
            End If

            If ersattningsGillandeKarens <> 0 Then
                fulltErsErsattning = ersattningsGillandeKarens
            End If

            If minafakturerasOvreGrans * -1 > fulltErsErsattning Then
                fulltErsErsattning = minafakturerasOvreGrans * -1
            End If

        Else ' These should not happen, but just in case.
            If minafakturerasOvreGrans > 0 Then ' första karensdelen över den övre gränsen
                If minafakturerasOvreGrans < ersattningsGillandeKarens * -1 Then
                    fulltErsErsattning = minafakturerasOvreGrans * -1
                Else
                    fulltErsErsattning = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsErsattning
            End If
            If förErsattningsBar > 0 And ersattningsGillandeKarens < 0 Then ' fullt ers karens
                If förErsattningsBar < ersattningsGillandeKarens * -1 Then
                    fulltErsAntal = förErsattningsBar * -1
                Else
                    fulltErsAntal = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAntal
            End If

            If fulltErsattningsBar > 0 And ersattningsGillandeKarens < 0 Then ' förersätts - gällande karens
                If fulltErsattningsBar < ersattningsGillandeKarens * -1 Then
                    fulltErsAvdrag = fulltErsattningsBar * -1
                Else
                    fulltErsAvdrag = ersattningsGillandeKarens
                End If

                ersattningsGillandeKarens = ersattningsGillandeKarens - fulltErsAvdrag
            End If
        End If

        Dim result As Double = fulltErsAntal * 0.5 + fulltErsErsattning * 0.85

        ' Math.Round without a MidpointRounding argument rounds halves to even.
        Return Math.Round(result, 2)
    End Function
End Module
