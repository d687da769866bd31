/*
 * Wraps a postal register DataRow as a combo box item: the display text is the "Kommunekode" and
 * "Kommunenavn" columns joined by a space, and the value is the row itself.
 */
using System.Data;

namespace OPUS.UI.Main.Helper
{
    public class MunicipalityCodeComboItem
    {
        private DataRow _postalRegisterDataRow;

        public MunicipalityCodeComboItem(DataRow postalRegisterDataRow)
        {
            _postalRegisterDataRow = postalRegisterDataRow;
        }

        public string DisplayText
        {
            get
            {
                return _postalRegisterDataRow["Kommunekode"]?.ToString() + " " + _postalRegisterDataRow["Kommunenavn"]?.ToString();
            }
        }

        public DataRow ItemValue
        {
            get
            {
                return _postalRegisterDataRow;
            }
        }

    }
}
