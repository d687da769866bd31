/*
 * Describes one sale line and turns it into a SaleItem element. XML() first rejects an item that
 * has no ItemID, a missing or non-digit ProductCode, or a zero ItemAmount. It then writes those
 * three as attributes and adds each optional child element only when it holds a value. ToString
 * lists the same fields as text without the checks.
 */
using System;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    public class SaleItem
    {
        public string ProductCode { get; set; } = String.Empty;
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private decimal unitPrice = 0;
        public decimal UnitPrice
        {
            get { return unitPrice; }
            set
            {
                unitPrice = value;
            }
        }
        public enum UnitsOfMeasure { None, Litre, Centilitre , Kilometre, Kilogram, Gram, Metre, Centimetre, Other }
        public UnitsOfMeasure UnitOfMeasure { get; set; } = UnitsOfMeasure.None;
        /// <summary>
        /// Kept as text and written exactly as given; an empty value leaves out the element.
        /// </summary>
        public string Quantity { get; set; } = String.Empty;
		[System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
		private decimal itemAmount = decimal.Zero;
		public decimal ItemAmount
        {
            get { return this.itemAmount; }
            set
            {
                this.itemAmount = value;
            }
        }
        public string ProductLabel { get; set; } = String.Empty;
        public string AdditionalProductInfo { get; set; } = String.Empty;
        /// <summary>
        /// int.MinValue marks an unset ID, so that exact value cannot be used as a real ID.
        /// </summary>
        public int ItemID { get; set; } = int.MinValue;

        public SaleItem() { }

        public XElement XML()
        {
            var si = new XElement("SaleItem");

			if (ItemID == int.MinValue) { throw new Exception(); } // must be set....
			if (String.IsNullOrEmpty(ProductCode)) { throw new Exception(); }
			// char.IsDigit also accepts non-ASCII decimal digits. Negative or fractional amounts
			// pass the next check as long as they are not zero.
			if (!ProductCode.All(c => char.IsDigit(c))) { throw new Exception(); }
			if (ItemAmount == 0) { throw new Exception(); }

			// With ItemID 1, ProductCode "4711", ItemAmount 2.50m, Quantity "2" and UnitPrice
			// 1.25m, the result is <SaleItem ItemID="1" ProductCode="4711" ItemAmount="2.50">
			// holding Quantity 2 and UnitPrice 1.25.
			si.Add(new XAttribute("ItemID", ItemID.ToString()));
			si.Add(new XAttribute("ProductCode", ProductCode));
			si.Add(new XAttribute("ItemAmount", ItemAmount.ToString(new CultureInfo("en-US"))));
			if (UnitOfMeasure != UnitsOfMeasure.None)
			{
				si.Add(new XElement("UnitOfMeasure", UnitOfMeasure.ToString()));
			}
            if (!String.IsNullOrEmpty(Quantity)) {
                si.Add(new XElement("Quantity", Quantity));
            }
            if (UnitPrice != 0)
            {
                si.Add(new XElement("UnitPrice", UnitPrice.ToString(new CultureInfo("en-US"))));
            }
            if (!String.IsNullOrEmpty(ProductLabel))
            {
                si.Add(new XElement("ProductLabel", ProductLabel));
            }
            if (!String.IsNullOrEmpty(AdditionalProductInfo))
            {
                si.Add(new XElement("AdditionalProductInfo", AdditionalProductInfo));
            }
            return si;
        }

        public override string ToString()
        {
            var sb = new StringBuilder();
            // Interpolation formats decimals with the current culture, unlike XML(), which uses
            // en-US. An unset ItemID prints as int.MinValue instead of throwing.
            sb.Append($"ItemID:{ItemID}, ProductCode:{ProductCode}, ItemAmount:{ItemAmount}, ");
            if (UnitOfMeasure != UnitsOfMeasure.None)
            {
                sb.Append($"UnitOfMeasure:{UnitOfMeasure}, ");
            }
            if (!String.IsNullOrEmpty(Quantity))
            {
                sb.Append("Quantity:" + Quantity + ", ");
            }
            if (UnitPrice != 0)
            {
                sb.Append($"UnitPrice:{UnitPrice}, ");
            }
            if (!String.IsNullOrEmpty(ProductLabel))
            {
                sb.Append("ProductLabel:" + ProductLabel + ", ");
            }
            if (!String.IsNullOrEmpty(AdditionalProductInfo))
            {
                sb.Append("AdditionalProductInfo:" + AdditionalProductInfo);
            }
            return sb.ToString();
        }
    }
}
