namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        // GridHandler.cs: another version's diagnosis callback, a competing copy of GridHandler.9.cs's (ref string id,
        // ref string name, bool showDialog), the one HandleICD10PickerClick in GridHandler.4.cs calls; it stays out.
        public delegate void VelgDiagnoseActionDelegate(OPUS.BusinessLogic.DA.EF.Event e, Material m);
    }
}
