' ActorCustomerTypes: frmHenvList.HentData compares a sent referral's
' Customer.ActorType with it; the customer types under the numbers of OPUS.Data.Main.ActorType.
Friend Enum ActorCustomerTypes
    Clinic = OPUS.Data.Main.ActorType.Clinic
End Enum
