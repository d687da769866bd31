/*
 * Extends the exported-invoice entity with a customer actor ID read from a data row. It renders
 * the invoice either as an XML element or, for each Inkasso Direkt record kind, as a string. The
 * row constructor lets the base type read its columns before it reads CustomerActor_ID. ToXML
 * nests invoice, customer and guardian groups under one Invoice element. ToInkassoDirektFormat
 * hands each record kind to one builder method.
 */
using System;
using System.Data;
using System.Xml.Linq;




namespace OPUS.BusinessLogic.Entities
{
    public partial class InvoiceExported : ExportedInvoicesEntity
    {
        public int _CustomerActor_ID { get; set; }

        public InvoiceExported()
        { 
        }

        /// <summary>
        /// The row must have a CustomerActor_ID column holding an int; a DBNull or any other type
        /// makes the cast throw InvalidCastException.
        /// </summary>
        public InvoiceExported(DataRow row)
            : base(row)
        {
            _CustomerActor_ID = (int)row["CustomerActor_ID"];
        }

        /// <summary>
        /// Method to format the invoice as xml (and string)
        /// </summary>
        public virtual XElement ToXML()
        {
            // Only the Invoice root element is returned, so the leading XComment, which sits at
            // document level, is not part of the result. A null field value yields an empty
            // element rather than a missing one, so every tag appears in each export. Patient
            // fields are written under Customer* tag names. GuardianData is a sibling of
            // CustomerData inside Invoice, whatever its indentation suggests.
            XElement xml = new XDocument(new XComment("Opus invoice export default format"),
                new XElement("Invoice",
                    new XElement("InvoiceData",
                        new XElement("ExportedInvoicesBatch_ID", _ExportedInvoiceBatch_GUID),
                        new XElement("InvoiceNumber", FormatInvoiceNumber()),
                        new XElement("InvoiceOCR", _InvoiceOCR),
                        new XElement("InvoiceIssueDate", _InvoiceDate),
                        new XElement("InvoiceOriginalAmount", _InvoiceOrgAmount),
                        new XElement("InvoiceRemainingAmount", _InvoiceRemainingAmount),
                        new XElement("InvoiceDueDate", _InvoiceDueDate),
                        new XElement("InvoicePayedDate", _InvoicePayedDate),
                        new XElement("InvoiceReminderDate", _InvoiceReminderDate),
                        new XElement("SenderOrganizationNumber", _Sender),
                        new XElement("CostCenter", _CostCenter),
                        new XElement("BusinessOCR", _BusinessOCR)),
                    new XElement("CustomerData",
                        new XElement("CustomerNumber", _PatientNumber),
                        new XElement("CustomerFirstName", _PatientFirstName),
                        new XElement("CustomerLastName", _PatientLastName),
                        new XElement("CustomerPersonalNumber", _PatientPersonalNumber),
                        new XElement("CustomerAddress", _PatientAddress),
                        new XElement("CustomerAddress2", _PatientAddress2),
                        new XElement("CustomerPostalCode", _PatientPostalCode),
                        new XElement("CustomerCity", _PatientCity),
                        new XElement("CustomerPhoneHome", _PatientPhoneHome),
                        new XElement("CustomerFax", _PatientFax)),
                        new XElement("GuardianData",
                        new XElement("GuardianPersonalNumber", _GuardianSSN),
                        new XElement("GuardianFirstName", _GuardianFirstName),
                        new XElement("GuardianLastName", _GuardianLastName),
                        new XElement("GuardianAddress", _GuardianAddress),
                        new XElement("GuardianAddress2", _GuardianAddress2),
                        new XElement("GuardianPostalCode", _GuardianPostalCode),
                        new XElement("GuardianCity", _GuardianCity),
                        new XElement("GuardianPhoneHome", _GuardianPhoneHome)))).Root;
            return xml;
        }

        internal string ToInkassoDirektFormat(InkassoDirektPost postType)
        {
            string postString = string.Empty;
            // Each record kind maps to exactly one builder method, and the string that builder
            // returns is passed back unchanged.
            switch (postType)
            {
                case InkassoDirektPost.ÄRENDE:
                    postString = CreateÄrendePost();
                    break;
                case InkassoDirektPost.GÄLDENÄR:
                    postString = CreateGäldenärPost();
                    break;
                case InkassoDirektPost.GÄLDENÄR_ALT_ADRESS:
                    postString = CreateGäldenärAltAdressPost();
                    break;
                case InkassoDirektPost.FAKTURA:
                    postString = CreateFakturaPost();
                    break;
                // A post type without a case here throws, so the empty string set above is never
                // what the method returns.
                default:
                    throw new Exception("Unknown enum value: " + postType.ToString());
            }
            
            
            return postString;
        }
    }
}
