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
        // The names 006's list screen (BookingModelAndPreblockListViewModel) reads: the same lists (its titles are the
        // *_Bookingmodel, *_Preblock, *_PrescriptionLists and *_ListOfPriceLists resources).
        Bookingmodel = BookingModel,
        Preblockmodel = Preblock,
        Prescriptionlist = PrescriptionLists,
        PriceList = ListOfPriceLists,
        // The name 056's OpenPredefinedPreblock posts for the preblock list.
        PreblockModel = Preblock,
        // 056's main window opens the preblock list under this name.
        PreblockList = Preblock,
    }
}
