Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.7.vb; they wait for members of left-out code GetToothName, HentSisteOvfID; what stands nowhere: Lang, RecordIsExportedToKasseDagbok.
Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Module JOURNAL1
    ''' <summary>
    ''' Returns False after a message. Only Norwegian entries with code 22000, status "U" and an
    ''' invoice ID are checked; all others pass.
    ''' </summary>
    Public Function CheckDeleteInvoice(ByVal lngJRID As Integer, ByVal lngKode As Integer, ByVal lngTVRID As Integer, ByVal lngFaktID As Integer, ByVal strStatus As String) As Boolean
        'Only the last record and only if it's not printed may be deleted

        If lngKode = 22000 And strStatus = "U" And lngFaktID > 0 Then
            Select Case OpusLang
                'FINLAND 
                Case Lang.FIN

                    'Norway
                Case Lang.NOR

                    ' Refused when the matching 32000 row is invoiced, or when more than one row
                    ' of the invoice is linked to DKdanmarkJournal.
                    If sqlGet("Select Fakturert from journal where TVRID = " & lngJRID & " AND KODE = " & 32000, True) = True Then
                        'UPGRADE_WARNING: Constant LoadResString has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                        UserMessage.ShowInformation(LoadResString(4056))
                        Exit Function
                    ElseIf sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & lngFaktID & " AND Not DKdanmark_ID is Null", True) > 1 Then
                        UserMessage.ShowInformation(LoadResString(4116))
                        Exit Function
                    End If
            End Select
        End If

        CheckDeleteInvoice = True

    End Function

    ''' <summary>
    ''' Entries with code 2100, 2000 or 22000, a nonzero amount or an invoice ID are refused when
    ''' their ID is at or below HentSisteOvfID() and strStatus is not "P". They are also refused
    ''' when RecordIsExportedToKasseDagbok holds and the objJr status is not "P". Both export checks
    ''' run only when that first group holds.
    ''' </summary>
    Public Function CheckDeleteEconomicSoftware(ByVal lngJRID As Integer, ByVal lngKode As Integer, ByVal dblAmount As Double, ByVal lngFaktID As Integer, ByVal strStatus As String) As Boolean

        'Checks if record may be deleted
        'CODE 2100, 2000 and 22000 CAN'T BE DELETED
        'CAN'T DELETE RECORDS IF THIS IS THE LAST RECORD EXPORTED
        'OPUS VERSION 10 AND HIGER


        If (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
            Or lngFaktID > 0) _
            AndAlso (HentSisteOvfID() >= lngJRID And strStatus <> "P") Then
            UserMessage.ShowWarning(LoadResString(4048))
            CheckDeleteEconomicSoftware = False

        ElseIf (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
        Or lngFaktID > 0) _
        AndAlso (RecordIsExportedToKasseDagbok(lngJRID) And objJr.rs.Fields("Status").Value <> "P") Then
            ' When ProgRegn10 or ProgRegn11 holds, message 4048 is shown as in the first branch;
            ' otherwise 4161.
            If ProgRegn10() Or ProgRegn11() Then
                UserMessage.ShowWarning(LoadResString(4048))
                CheckDeleteEconomicSoftware = False
            Else
                UserMessage.ShowWarning(LoadResString(4161))
                CheckDeleteEconomicSoftware = False
            End If

        Else
            CheckDeleteEconomicSoftware = True

        End If

    End Function

    ''' <summary>
    ''' In Swedish the codes listed below show the jaw label and ignore the tooth number. All other
    ''' cases show the tooth name, or an empty string when the tooth number is 0.
    ''' </summary>
    Public Function GetToothNoJaw(ByVal lngKode As Integer, ByVal intJaw As Short, ByVal intToothNo As Short) As String
        'Returns the jaw or the tooth name of a journal record

        Dim FieldJaw As String = ""
        Dim FieldToo As String = ""

        Select Case OpusLang

            Case Lang.SWE
                Select Case lngKode
                    Case 71 To 76, 84 To 85, 89, 881 To 887, 33 To 35
                        Select Case intJaw
                            Case Jaw.UpperJaw : FieldJaw = GetJawText(Jaw.UpperJaw)
                            Case Jaw.LowerJaw : FieldJaw = GetJawText(Jaw.LowerJaw)
                        End Select
                    Case Else
                        If intToothNo = 0 Then
                            FieldToo = ""
                        Else
                            FieldToo = GetToothName(intToothNo)
                        End If
                End Select

            Case Else
                If intToothNo = 0 Then
                    FieldToo = ""
                Else
                    FieldToo = GetToothName(intToothNo)
                End If

        End Select

        ' A jaw label wins over a tooth name. For a listed code with neither upper nor lower jaw
        ' set, the result is empty.
        If FieldJaw <> "" Then
            GetToothNoJaw = FieldJaw
        Else
            GetToothNoJaw = FieldToo
        End If

    End Function

	''' <summary>
	''' Only Swedish has labels. Any other language, or a jaw other than upper or lower, gives an
	''' empty string.
	''' </summary>
	Function GetJawText(ByVal intJaw As Jaw) As String
		Dim strText As String = ""

		Select Case OpusLang
			Case Lang.SWE
				Select Case intJaw

					Case Jaw.UpperJaw
						strText = "ÖK"

					Case Jaw.LowerJaw
						strText = "UK"

				End Select
		End Select

		GetJawText = strText

	End Function
End Module
