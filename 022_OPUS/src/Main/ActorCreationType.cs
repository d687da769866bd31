// The members are those the code uses. Imported is 2: the import gives imported customers CreationType 2 and new
// imported patients without one CreationType 2 (070 ImportFunctions.ImportCustomer, addPatientsExistInfo), and the
// export marks its patients Imported.
namespace OPUS.Main
{
    public enum ActorCreationType
    {
        Imported = 2,
        // 007's clsAnnouncement gives patients it creates from a notice UserDefined; 022's
        // AnnouncementFetcher, which does the same job, sets CreationType 3.
        UserDefined = 3,
        // 032's actor cards: an actor made on a card (MainActorBaseUI) and a guardian made on the guardian card
        // (GuardianUI); 070's Inserthome procedure fixes 5 for household rows. No other code gives these a value:
        // new.
        OPUSactor = 1,
        GuardianUI = 4,
        // 032's PatientUIBase gives guardians it creates from the population register this type: imported.
        Source_PRIVILIX = Imported
    }
}
