namespace OPUS.BusinessLogic.EventArg.OpenView
{
	/// <summary>
	/// None is zero and so the default, which means an unset field reads as no model list.
	/// </summary>
	public enum ModelListType
	{
		None,
		BookingModel,
		Preblock,
		PrescriptionLists,
        ListOfPriceLists,
    }
}
