' modOdont: the status texts of the treatment queue (lnkKlinikPasient.Status), as their resource names
' (modOdont_PStatusNumToTxt_*) tell. PStatusNumToTxt stood in frmHenvList; moved here unchanged, as frm_StatusAjour and
' frm_StatusSok call it unqualified too.
Module modOdont
    ''' <summary>
    ''' 0 gives an empty string, 1 to 8 give status texts, and any other number gives the "unknown"
    ''' text.
    ''' </summary>
    Public Function PStatusNumToTxt(ByVal Num As Short) As String
        Select Case Num
            Case 0
                PStatusNumToTxt = ""
            Case 1
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_PlacedInQueue
            Case 2
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_UnderTreatment
            Case 3
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_ControlSe
            Case 4
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_NotArrived
            Case 5
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_SelfCaller
            Case 6
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_NoTreatment
            Case 7
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_Finished
            Case 8
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_Released
            Case Else
                PStatusNumToTxt = ProjectResources.modOdont_PStatusNumToTxt_Unknown
        End Select
    End Function
End Module
