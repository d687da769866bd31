namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        // Another version's diagnosis callback, a competing copy of GridHandler.EventsFormAndFilters.cs's (ref string id,
        // ref string name, bool showDialog), the one HandleICD10PickerClick in GridHandler.RowsAndCells.cs calls; it stays out.
        public delegate void VelgDiagnoseActionDelegate(OPUS.BusinessLogic.DA.EF.Event e, Material m);
    }
}
