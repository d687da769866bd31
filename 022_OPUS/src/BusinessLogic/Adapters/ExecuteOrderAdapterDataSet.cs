/*
 * Holds two adapters built on AdapterBase, each overriding ToData and ToBusiness to convert
 * between a business entity and the ExecuteOrderModel data entity of the same role.
 */
namespace OPUS.BusinessLogic.Adapters
{
    using OPUS.BusinessLogic.DA.EF.ExecuteOrderModel;
    using OPUS.BusinessLogic.Entities;

    internal class ExecuteOrderAdapter : AdapterBase<BusinessLogic.Entities.ExecuteOrder, DA.EF.ExecuteOrderModel.ExecuteOrder>
    {
        internal override DA.EF.ExecuteOrderModel.ExecuteOrder ToData(BusinessLogic.Entities.ExecuteOrder business)
        {
            DA.EF.ExecuteOrderModel.ExecuteOrder ret = new DA.EF.ExecuteOrderModel.ExecuteOrder();
            return ret;
        }

        // The way back, as empty as ToData.
        internal override BusinessLogic.Entities.ExecuteOrder ToBusiness(DA.EF.ExecuteOrderModel.ExecuteOrder data)
        {
            return new BusinessLogic.Entities.ExecuteOrder();
        }
    }

    /// <summary>
    /// Maps Journal data rows to JournalRecord and back field by field. ID and Surface keep their
    /// names, Tekst pairs with Text and Hon pairs with Fee.
    /// </summary>
    internal class JournalAdapter : AdapterBase<JournalRecord, DA.EF.ExecuteOrderModel.Journal>
    {
        /// <summary>
        /// Builds the business record from an existing Journal; a null data argument throws
        /// NullReferenceException on the first read.
        /// </summary>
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

        // The way back, the same fields as ToBusiness.
        internal override DA.EF.ExecuteOrderModel.Journal ToData(BusinessLogic.Entities.JournalRecord business)
        {
            DA.EF.ExecuteOrderModel.Journal ret = new DA.EF.ExecuteOrderModel.Journal();
            ret.ID = business.ID;
            ret.Surface = business.Surface;
            ret.Tekst = business.Text;
            ret.Hon = business.Fee;
            return ret;
        }
    }
}
