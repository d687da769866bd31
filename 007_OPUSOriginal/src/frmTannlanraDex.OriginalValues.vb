' Holds form-level state for frmTannlanradex: Org-prefixed Short and Boolean fields, a CPIindex
' integer, six Short fields named by jaw and tooth-number range, and an _isNorway flag. Each Dim
' field is private and has no initializer, so numbers start at zero and flags at False.
Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

    Dim OrgRegFerdig As Boolean
    Dim OrgRisiko As Short
    Dim OrgNeiTakk As Boolean
    Dim OrgOI As Short
    Dim OrgOral As Short
    Dim OrgCPITN As Short
    Dim OrgFluor As Short
    Dim OrgKosthold As Short
    Dim OrgHygB As Short
    Dim OrgHygI As Short
    Dim OrgIkkeMøtt As Short
    Dim OrgCaries As Short
    Dim OrgParodontitis As Short
    Dim OrgTechnical As Short
    Dim OrgGeneral As Short

    Dim OrgLastSubscriptionRisk As Short
    Dim OrgBI As Short
    Dim OrgSI As Short
    Dim OrgChewingAbility As Short
    Dim OrgTMDS As Short
    Dim OrgSelfPerceivedOralHealth As Short

    Dim CPIindex As Integer
    Dim upperJaw1814 As Short
    Dim upperJaw1323 As Short
    Dim upperJaw2428 As Short
    Dim lowerJaw4844 As Short
    Dim lowerJaw4333 As Short
    Dim lowerJaw3438 As Short
    Private _isNorway As Boolean

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
#End Region
End Class
