/*
 * Wraps an invoice status enum with its integer ID and turns it into a localized display text
 * taken from the project resources.
 */
using OPUS.BusinessLogic.Enums;
using System;

namespace OPUS.BusinessLogic.Entities
{
    public class ExportStatus
    {
        private InvoiceStatusEnum idEnum;

        public InvoiceStatusEnum IDEnum
        {
            get { return idEnum; }
            // Setting IDEnum also sets ID to its integer value, but setting ID directly leaves
            // IDEnum unchanged, so the two only stay in sync through this setter.
            set
            {
                idEnum = value;
                ID = (int)idEnum;
            }
        }
        public int ID { get; set; }


        /// <summary>
        /// Maps each known status to its resource string; any other value, such as an integer cast
        /// to the enum, throws an Exception naming that value.
        /// </summary>
        public override string ToString()
        {
            switch (this.IDEnum)
            {
                case InvoiceStatusEnum.NONE:
                    return Properties.Resources.ExportInvoiceStatusNone;
                case InvoiceStatusEnum.CREATED:
                    return Properties.Resources.ExportInvoiceStatusCreated;
                case InvoiceStatusEnum.REMINDER_1:
                    return Properties.Resources.ExportInvoiceStatusReminder1;
                case InvoiceStatusEnum.REMINDER_2_WARNING_SENDING_TO_INKASSO:
                    return Properties.Resources.ExportInvoiceStatusReminder2;
                case InvoiceStatusEnum.SENT_TO_INKASSO:
                    return Properties.Resources.ExportInvoiceStatusReminder3;
                case InvoiceStatusEnum.INVOICE_NOT_HANDLED_IN_OPUS:
                    return Properties.Resources.ExportInvoiceStatusDirectly;
                case InvoiceStatusEnum.EXPORT_AT_SPECIFIC_DATE:
                    return Properties.Resources.ExportInvoiceStatusSpecificDate;
                default:
                    throw new Exception("Unknown enum type: " + IDEnum.ToString());
            }
        }

        /// <summary>
        /// Exposes the same text as ToString through a property.
        /// </summary>
        public string DisplayName
        {
            get
            {
                return ToString();
            }
        }
    }
}
