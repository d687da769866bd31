' BROGroupItemType: the choice of frmSnomedToothHealthStatus (cmdBROAdd_Click sets
' frm_SelectBRO.BROType from its options Behandler, Regnskap, Organisasjon) and the list frm_SelectBRO shows for each
' BROType (its comment: 1 = employee, 2 = business, 3 = enterprise).
Public Enum BROGroupItemType
    Clinician = 1
    Accounting = 2
    Organization = 3
End Enum
