/*
 * Wraps one price-list row's item array so it can be passed around as a single object; the array
 * is held by reference, not copied.
 */
namespace OPUS.UI.Main
{
    public class RedoUndoData
    {
        private object[] _priceListItemArray;

        public RedoUndoData(object[] pListItemArray)
        {
            _priceListItemArray = pListItemArray;
        }

        #region Properties

        public object[] PriceListItemArray
        {
            get { return _priceListItemArray; }
            set { _priceListItemArray = value; }
        }

        #endregion
    }
}
