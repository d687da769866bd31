' Left out: members moved unchanged out of JOURNAL1.vb; they wait for members of left-out code EnumStatusType, SetStatusPerio, TypeOfCoin, UserID, clsPerio, modPerio; what stands nowhere: Day, StudentEmployee.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: pAterforJournal: BC30456 'StudentEmployee' is not a member of 'EmployeeType'.
Imports System.Math
Imports ADODB
Imports OPUS.Original.MainOpus
Imports Opus.Original.Utils
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module JOURNAL1
End Module
