namespace OPUS.BusinessLogic.Adapters
{
    using OPUS.BusinessLogic.DA.EF.ExecuteOrderModel;
    using OPUS.BusinessLogic.Entities;

    /// <summary>
    /// Only ToData is overridden here, and it returns an empty data object with no fields copied.
    /// </summary>
    internal class ExecuteOrderAdapter : AdapterBase<BusinessLogic.Entities.ExecuteOrder, DA.EF.ExecuteOrderModel.ExecuteOrder>
    {
        internal override DA.EF.ExecuteOrderModel.ExecuteOrder ToData(BusinessLogic.Entities.ExecuteOrder business)
        {
            DA.EF.ExecuteOrderModel.ExecuteOrder ret = new DA.EF.ExecuteOrderModel.ExecuteOrder();
            return ret;
        }
    }

    /// <summary>
    /// Maps journal rows to JournalRecord, copying ID, surface, text and fee.
    /// </summary>
    internal class JournalAdapter : AdapterBase<JournalRecord, DA.EF.ExecuteOrderModel.Journal>
    {
        internal override BusinessLogic.Entities.JournalRecord ToBusiness(DA.EF.ExecuteOrderModel.Journal data)
        {

            JournalRecord ret = new JournalRecord();
            ret.ID = data.ID;
            ret.ID = data.ID;
            ret.Surface = data.Surface;
            ret.Text = data.Tekst;
            ret.Fee = data.Hon;
            
            return ret;
        }
    }
}
