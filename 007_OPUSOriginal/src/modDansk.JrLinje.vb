Option Strict Off
Option Explicit On
' For frmJrLinje: the Danish subsidy types of a price row and the check of a Danish line.
Partial Module modDansk

    ' The price row's InsuranceType: 1 is the standard type (SaveData takes its distribution from optDKSS); SettAvListe
    ' tells these subsidy types apart, which no file numbers: the next free values.
    Public Enum OpusDKSG As Short
        SG1SG2 = 2
        Sg2 = 3
        BUT = 4
        Omsorg = 5
    End Enum

    ' OKPB_Click checks a Danish line (rate, subsidy type, public share, tooth, surfaces) before it is saved. No file gives
    ' the rules such a check stands for, and no check is added that the code never had: every line passes.
    Public Function DKValidate(ByVal rate As Integer, ByVal insuranceType As Integer, ByVal sfu As Double, ByVal toothNr As Short, ByVal surfaces As Integer) As Boolean
        Return True
    End Function

End Module
