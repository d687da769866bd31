namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        // GridHandler.cs: another version's diagnosis callback (HandleICD10PickerClick in GridHandler.4.cs calls the
        // one of GridHandler.9.cs, (ref string id, ref string name, bool showDialog)); waits for: The type or namespace
        // name 'Event' does not exist in the namespace 'OPUS.BusinessLogic.DA.EF'
        public delegate void VelgDiagnoseActionDelegate(OPUS.BusinessLogic.DA.EF.Event e, Material m);
    }
}
