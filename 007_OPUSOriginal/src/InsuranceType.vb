Option Strict Off
Option Explicit On
' modFinsk compares the patient's SikringsType1 with NoInsurance: the Finnish patient classes
' (022's ePatientClassFI, where 1 is not insured) under the name modFinsk uses.
Friend Enum InsuranceType As Short
    NoInsurance = OPUS.Main.ePatientClassFI.NoInsurance
End Enum
