/*
 * Turns a data set of invoice rows into invoice XML shaped by a schema, and collects validation
 * error codes along the way. SetupDataSet fills an empty DataSet that it reads from the schema. It
 * writes one InvoiceHeader with its CareProvider. Then it walks the "faktura" rows: whenever
 * FaktId changes it opens a new Invoice with an exemption card, a Treatments container and a
 * patient-fee line, and it adds one Treatment for each row. The tables are linked through shared
 * integer _Id columns. PrepareXmlDocument serialises that DataSet, reorders the header, shortens
 * dates and adds a declaration, and CalrenixSeSpecialConditions supplies the patient category.
 */
using System;
using System.Data;
using System.Xml;
using System.Xml.Serialization;
using System.IO;
using System.Text;
using System.Linq;
using System.Xml.Linq;
using System.Xml.Schema;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using log4net;

namespace OPUS.General.Xml
{
    #region GalberaInvoiceXMLGenerator
    /// <summary>
    /// Error codes are added only while SetupDataSet runs, either directly or through
    /// InsertInvoice, so ErrorCodes and ErrorsAsString report nothing until SetupDataSet has run.
    /// </summary>
    public class GalberaInvoiceXMLGenerator : OpusXmlGenerator
    {
        int _InvoiceId = 0;
        const string PATIENT_AMOUNT = "patAvg";
        /// <summary>
        /// This list is never cleared, so a second SetupDataSet call on the same instance appends
        /// to the codes from the first. The same code can appear many times, for example once per
        /// invoice that lacks a patient category.
        /// </summary>
        List<ErrorCode> errorCodes = new List<ErrorCode>();

        /// <summary>
        /// The invoiceId argument is kept in _InvoiceId, and every other argument goes to the base
        /// generator.
        /// </summary>
        public GalberaInvoiceXMLGenerator(DataSet ds, 
                                            string pathToFile, 
                                            string schemaName,
                                            int invoiceId,
                                            string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        { 
            _InvoiceId = invoiceId;
        }

        /// <summary>
        /// Header values come only from row 0 of "FakturaLista", and detail rows come from
        /// "faktura". The faktura rows must arrive grouped by FaktId, because a new Invoice starts
        /// whenever FaktId differs from the previous kept row. If rows with the same FaktId are not
        /// next to each other, they produce two separate invoices.
        /// </summary>
        public override DataSet SetupDataSet(System.IO.Stream xmlSchema, DataSet ds)
        {
            DataSet newXmlTemplateDs = new DataSet();
            newXmlTemplateDs.ReadXmlSchema(xmlSchema);
            newXmlTemplateDs.DataSetName = "InvoiceFile";

            // Only one header and one Invoices group are ever written, so both of these ids stay
            // 0. The per-invoice ids start at -1 so that their first increment gives 0.
            int InvoiceHeader_Id = 0;
            int Invoices_Id = 0;  // All Invoice in a Group
            int Invoice_Id = -1;
            int Treatments_Id = -1;// All Treatment in a Invice
            int FileAttachments_Id = -1; //Alla fileattachments i en faktura

            var clinicNr = OpusConvertDBNull.NullToString(ds.Tables["FakturaLista"].Rows[InvoiceHeader_Id]["ClinicNo"]);
            // A missing clinic number is recorded but does not stop processing, and the same value
            // is later copied into every Invoice.
            if (clinicNr == "")
                errorCodes.Add(ErrorCode.MissingClinicNumber);

            var verificationDate = OpusConvertDBNull.NullToDate(ds.Tables["FakturaLista"].Rows[InvoiceHeader_Id]["Dato"]);
            var invoiceHeaderCareLevel = GetCareLevel(OpusConvertDBNull.NullToString(ds.Tables["FakturaLista"].Rows[InvoiceHeader_Id]["CountyCareModel"]));

            DataRow drInvoiceHeader = newXmlTemplateDs.Tables["InvoiceHeader"].NewRow();
            // GetCareLevel returns either a single digit from 1 to 4 or an empty string, and an
            // empty result is written as null instead.
            if (invoiceHeaderCareLevel.Length > 0)
                drInvoiceHeader["CareLevel"] = invoiceHeaderCareLevel; // !!!!!!!!!!! Skall vara string med en siffra eller ""
            else
                drInvoiceHeader["CareLevel"] = null;
            drInvoiceHeader["VerificationDate"] = verificationDate; // !!!!!!!! Skall vara datum sträng : YYYY-MM-DD
            drInvoiceHeader["InvoiceHeader_Id"] = InvoiceHeader_Id;
            newXmlTemplateDs.Tables["InvoiceHeader"].Rows.Add(drInvoiceHeader);

            InsertCareProvider(ds.Tables["FakturaLista"].Rows[InvoiceHeader_Id], newXmlTemplateDs, InvoiceHeader_Id);

            DataRow drInvoices = newXmlTemplateDs.Tables["Invoices"].NewRow();
            drInvoices["Invoices_Id"] = Invoices_Id;
            newXmlTemplateDs.Tables["Invoices"].Rows.Add(drInvoices);

            int parsedInt = 0;
            // prevInvoice starts at 0, so the first kept row opens an invoice only when its FaktId
            // is not 0.
            int prevInvoice = 0;
            foreach (DataRow drInvoice in ds.Tables["faktura"].Rows)
            {
                parsedInt = OpusConvertDBNull.NullToInt(drInvoice["Hon"]);
                // Rows whose Hon converts to 0 are skipped entirely: they add no Treatment and
                // cannot open an invoice.
                if (parsedInt != 0)
                {
                    int currentInvoice = OpusConvertDBNull.NullToInt(drInvoice["FaktId"]);
                    if (prevInvoice != currentInvoice)
                    {
                        prevInvoice = currentInvoice;
                        // The three ids advance together, so for the k-th invoice, counting from
                        // 0, all three equal k. For example, kept rows with FaktId 7, 7 and 9 give
                        // Invoice_Id 0 with two Treatments and Invoice_Id 1 with one.
                        Invoice_Id++;
                        Treatments_Id++;
                        FileAttachments_Id++;
                        InsertInvoice(drInvoice, newXmlTemplateDs, Invoices_Id, Invoice_Id, clinicNr);
                        InsertExemptionCard(drInvoice, newXmlTemplateDs, Invoice_Id);
                        // Called with true, this writes the Treatments container row that
                        // InsertPatientFee's row then points to through Treatments_Id, so it has
                        // to run before InsertPatientFee.
                        InsertTreatments(drInvoice, newXmlTemplateDs, Invoice_Id, Treatments_Id, true);
                        // The patient fee is taken only from the first kept row of each invoice.
                        InsertPatientFee(drInvoice, newXmlTemplateDs, Invoice_Id, Treatments_Id);
                        InsertFileAttachments(drInvoice, newXmlTemplateDs, Invoice_Id, FileAttachments_Id, true);
                    }
                    else
                    {
                        // Later rows with the same FaktId add a Treatment under the current
                        // Treatments_Id without creating another container.
                        InsertTreatments(drInvoice, newXmlTemplateDs, Invoice_Id, Treatments_Id, false);
                        InsertFileAttachments(drInvoice, newXmlTemplateDs, Invoice_Id, FileAttachments_Id, false);
                    }
                }
            }            

            return newXmlTemplateDs;
        }  //* Galbera SetupDataSet ()      

        /// <summary>
        /// Adds an extra Treatment line whose Price is PatAvg and whose code depends on the
        /// employee type: PAT4 for a dental hygienist, PAT2 for a specialist and PAT1 for any other
        /// type. The row is always built, but it is added only when PatAvg is not 0.
        /// </summary>
        private void InsertPatientFee(DataRow drInvoice, DataSet newDs, int Invoice_Id, int Treatments_Id)
        {
            DataRow dr = newDs.Tables["Treatment"].NewRow();
            dr["Treatments_Id"] = Treatments_Id;

            // The integer is narrowed to a byte before the enum cast, so only its low eight bits
            // count.
            var EmployeeType = (OPUS.Main.EmployeeType)((byte)OpusConvertDBNull.NullToInt(drInvoice["EmployeeType"]));

            switch (EmployeeType)
            {
                case OPUS.Main.EmployeeType.DentalHygienist:
                    dr["TreatmentCode"] = "PAT4";
                    break;
                case OPUS.Main.EmployeeType.Specialist:
                    dr["TreatmentCode"] = "PAT2";
                    break;

                default:
                     dr["TreatmentCode"] = "PAT1"; 
                    break;
            }

            var Tann = OpusConvertDBNull.NullToInt(drInvoice["Tann"]);
            var Jaw = OpusConvertDBNull.NullToInt(drInvoice["Jaw"]);

            // A positive tooth number takes priority. Otherwise Jaw 1 gives "ÖK", and any other
            // Jaw value, including 0, gives "UK".
            if (Tann > 0)
                dr["ToothCode"] = Tann;
            else
            {
                if (Jaw == 1) dr["ToothCode"] = "ÖK";
                else dr["ToothCode"] = "UK";
            }

            dr["TreatmentDate"] = OpusConvertDBNull.NullToDate(drInvoice["Dato"]); // !!!!!!!!!!!!!!!!!!!!!!!!!!!! Skall vara datum sträng : YYYY-MM-DD
            dr["Price"] = OpusConvertDBNull.NullToInt(drInvoice["PatAvg"]);

            if (OpusConvertDBNull.NullToInt(drInvoice["PatAvg"]) != 0)
                newDs.Tables["Treatment"].Rows.Add(dr);
        }

        /// <summary>
        /// Writes the single CareProvider row under the header. PrepareXmlDocument later moves this
        /// element so that it sits between CareLevel and VerificationDate.
        /// </summary>
        private void InsertCareProvider(DataRow dataRow, DataSet newDs, int InvoiceHeader_Id)
        {
            DataRow drCareProvider = newDs.Tables["CareProvider"].NewRow();
            drCareProvider["name"] = OpusConvertDBNull.NullToString(dataRow["CompanyName"]);     //CareProvider.Name
            drCareProvider["InvoiceHeader_Id"] = InvoiceHeader_Id;
            newDs.Tables["CareProvider"].Rows.Add(drCareProvider);
        }

        /// <summary>
        /// Writes one Invoice row for the FaktId that has just started. The row is added even when
        /// a bad pre-assessment number or a missing patient category has been recorded as an error.
        /// </summary>
        private void InsertInvoice(DataRow drInvoice, DataSet newDs, int Invoices_Id, int Invoice_Id, string ClinicNbr)
        {
            var careLevel = GetCareLevel(OpusConvertDBNull.NullToString(drInvoice["CareModel"]));

            // Repezent invoice 1 to many
            DataRow dr = newDs.Tables["Invoice"].NewRow();
            dr["type"] = "FHB";  // !!!!!!!!!!! Skall vara "FHB", "EjFHB"
            dr["ClinicNbr"] = ClinicNbr;
            dr["Invoice_Id"] = Invoice_Id; // !!!!!!!!!!!!!!! Skall vara 0 - 999
            dr["Invoices_Id"] = Invoices_Id; //!!!!!!!!!!!!!!! Skall vara 0 - 999
            if (careLevel.Length > 0)
                dr["CareLevel"] = careLevel; // !!!!!!!!!!! Skall vara string med en siffra eller ""
            else
                dr["CareLevel"] = null;
            dr["InvoiceNumber"] = OpusConvertDBNull.NullToString(drInvoice["No"]);    // !!!!!!!!!!! Skall vara string med en siffra
            // Hyphens are removed, so a value shaped YYYYMMDD-NNNN is written as YYYYMMDDNNNN.
            dr["SocialSecurityNumber"] = OpusConvertDBNull.NullToString(drInvoice["DisplayedPersonalNo"]).Replace("-", "");    //SocialSecurityNumberType!!!!!

            var preAssessmentNbr = OpusConvertDBNull.NullToString(drInvoice["PreliminaryAssessmentNr"]);
            // A non-empty pre-assessment number keeps the type "FHB", and an empty one switches it
            // to "EjFHB" below.
            if (preAssessmentNbr != "")
            {
                dr["PreAssessmentSerialNumber"] = preAssessmentNbr; // !!!!!!!!!!! Skall vara string med siffror och löpnr med "-" ex:2012-1844,2012-1844
                // The pattern needs four digits, a hyphen and then six to eight digits, and it is
                // not anchored, so "1234-567890" passes even with extra text around it. A value
                // such as "12-567890" fails and records WrongPreAssessmentSerialNumber, but the
                // value is still written.
                var isMatch = System.Text.RegularExpressions.Regex.Match(preAssessmentNbr, @"\d{4}-\d{6,8}",
                                                                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                                                                             .Success;
                if (!isMatch)
                {
                    errorCodes.Add(ErrorCode.WrongPreAssessmentSerialNumber);
                }
            }
            else
            {
                dr["type"] = "EjFHB"; // !!!!!!!!!!! Skall vara "FHB", "EjFHB"
            }

            // An empty code, or one the mapper does not list, gives "" and therefore
            // MissingPatientCategory.
            var patCategory = CalrenixSeSpecialConditions.ParseSpecialCondition(OpusConvertDBNull.NullToString(drInvoice["SpecialCondition"]));
            dr["PatientCategory"] = patCategory;
            if (patCategory == "")
                errorCodes.Add(ErrorCode.MissingPatientCategory);

            newDs.Tables["Invoice"].Rows.Add(dr);
        }

        /// <summary>
        /// Returns the first character of the trimmed text when it is a digit from 1 to 4 followed
        /// by a comma, and "" in every other case. For example, "3, x" gives "3", while "5,x", "3"
        /// alone and "" all give "". A one-character string fails because its missing second
        /// character is treated as a space.
        /// </summary>
        private string GetCareLevel(string dbString)
        {
            dbString = dbString.Trim();
            if (dbString == "") return dbString;

            char firstChar = dbString[0];
            char secondChar = dbString.Length > 1 ? dbString[1] : ' ';

            if (firstChar >= '1' && firstChar <= '4' && secondChar == ',')
            {
                return firstChar.ToString();
            }

            return "";

        }

        /// <summary>
        /// The card dates are always converted, but the row is added only when the card number is
        /// non-empty.
        /// </summary>
        private void InsertExemptionCard(DataRow drInvoice, DataSet newDs, int Invoice_Id)
        {
            DataRow dr = newDs.Tables["ExemptionCard"].NewRow();
            dr["Number"] = OpusConvertDBNull.NullToString(drInvoice["FreePrescriptionCardNo"]);
            dr["ValidFrom"] = OpusConvertDBNull.NullToDate(drInvoice["FreePrescriptionCardDate"]);
            dr["ValidTo"] = OpusConvertDBNull.NullToDate(drInvoice["FreePrescriptionCardDateEnd"]);
            dr["Invoice_Id"] = Invoice_Id; //!!!!!!!!!!!!!!! Skall vara 0 - 999

            if (dr["Number"].ToString() != "")
                newDs.Tables["ExemptionCard"].Rows.Add(dr);
        }

        /// <summary>
        /// When AddTreatments is true, it first writes the Treatments container linked to the
        /// invoice. Every call then adds one Treatment with TakstId as its code and Hon as its
        /// Price.
        /// </summary>
        private void InsertTreatments(DataRow drInvoice, DataSet newDs, int Invoice_Id, int Treatments_Id, bool AddTreatments)
        {
            if (AddTreatments)
            {
                DataRow drTreatments = newDs.Tables["Treatments"].NewRow();
                drTreatments["Treatments_Id"] = Treatments_Id; //!!!!!!!!!!!!!!! Skall vara 0 - 999
                drTreatments["Invoice_Id"] = Invoice_Id; //!!!!!!!!!!!!!!! Skall vara 0 - 999
                newDs.Tables["Treatments"].Rows.Add(drTreatments);
            }

            DataRow dr = newDs.Tables["Treatment"].NewRow();
            dr["Treatments_Id"] = Treatments_Id;
            dr["TreatmentCode"] = OpusConvertDBNull.NullToString(drInvoice["TakstId"]);

            var Tann = OpusConvertDBNull.NullToInt(drInvoice["Tann"]);
            var Jaw  = OpusConvertDBNull.NullToInt(drInvoice["Jaw"]);
            if (Tann > 0)
                dr["ToothCode"] = Tann;
            else
            {
                if (Jaw == 1) dr["ToothCode"] = "ÖK";
                else dr["ToothCode"] = "UK";
            }

            dr["TreatmentDate"] = OpusConvertDBNull.NullToDate(drInvoice["Dato"]); // !!!!!!!!!!!!!!!!!!!!!!!!!!!! Skall vara datum sträng : YYYY-MM-DD
            dr["Price"] = OpusConvertDBNull.NullToInt(drInvoice["Hon"]);

            // TimeInMinutes is set only when TidsDebTid is positive, and otherwise the column is
            // left unset.
            if (OpusConvertDBNull.NullToInt(drInvoice["TidsDebTid"]) > 0)
                dr["TimeInMinutes"] = OpusConvertDBNull.NullToInt(drInvoice["TidsDebTid"]); // Kort faktura eller anläggning som tar lång tid 
            newDs.Tables["Treatment"].Rows.Add(dr);
        }

        private void InsertFileAttachments(DataRow drInvoice, DataSet newDs, int Invoice_Id, int FileAttachments_Id, bool AddFileAttachments)
        {
        }

        //  Must return a lower or the same error codes than the ones returned by the webservice 
        public override List<ErrorCode> ErrorCodes()
        {
            // Returns the list itself rather than a copy, so callers see any later additions.
            return errorCodes;
        }

        //simple mapping records to error messages
        public string ErrorsAsString()
        {
            // Writes one line for each recorded code, in the order the codes were recorded, so a
            // repeated code repeats its message. A code that has no case here and is not General
            // adds nothing.
            var res = new StringBuilder();
            foreach (var ec in errorCodes)
            {
                switch (ec)
                {
                    case ErrorCode.MissingAccountNumber:
                        res.AppendLine("Giro/kontonummer saknas");
                        break;
                    case ErrorCode.MissingClinicNumber:
                        res.AppendLine("Kliniknummer saknas eller är felaktigt ifyllt");
                        break;
                    case ErrorCode.MissingCostCenter:
                        res.AppendLine("Kostnadsställe saknas eller är felaktigt ifyllt");
                        break;
                    case ErrorCode.MissingOrganisationNumber:
                        res.AppendLine("Organisationsnummer saknas");
                        break;
                    case ErrorCode.MissingPatientCategory:
                        res.AppendLine("Patientkategori saknas på patient");
                        break;
                    case ErrorCode.WrongPreAssessmentSerialNumber:
                        res.AppendLine("Felaktigt format på förhandsbedömningsnummer");
                        break;
                    default:
                        if (ec == ErrorCode.General)
                            res.AppendLine("Ett fel inträffade vid export av fil");
                        break;
                }
            }
            return res.ToString();
        }

        // Save method must be overridden, xml xmlns:namespace to used for validation against the correct schema xsd
        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            XmlDocument xmlDoc = new XmlDocument();
            XDocument x = XDocument.Parse(ds.GetXml());
            // Məste ändra ordningen för invoiceheader i xmln eftersom xsd schemat ska vara så och dessutom bxaseras på relationerna i min dataset som jag inte kan ändra. 
            XElement invoiceHeaderNode = x.Descendants().Single(x1 => x1.Name.LocalName == "InvoiceHeader");
            // ToArray captures these elements before the Remove below. A lazy query would only be
            // read after the children are gone and would add nothing back.
            XElement[] careLevel = invoiceHeaderNode.Elements().Where(s => s.Name.LocalName == "CareLevel").ToArray();
            XElement[] verificationDate = invoiceHeaderNode.Elements().Where(s => s.Name.LocalName == "VerificationDate").ToArray();
            XElement[] careProvider = invoiceHeaderNode.Elements().Where(s => s.Name.LocalName == "CareProvider").ToArray();
            // Ta bort alla
            invoiceHeaderNode.Elements().Remove();
            invoiceHeaderNode.Add(careLevel);
            invoiceHeaderNode.Add(careProvider);
            invoiceHeaderNode.Add(verificationDate);

            var dtNodeNames = new List<string>() {"VerificationDate", "ValidFrom", "ValidTo", "TreatmentDate"};

            // Dates are shortened on the XDocument after the reordering and before it is copied
            // into the XmlDocument.
            FixDates(x, dtNodeNames);

            xmlDoc.LoadXml(x.ToString());


            XmlDeclaration xmldecl;
            // An empty encoding leaves the encoding attribute out, and the declaration is marked
            // standalone "yes".
            xmldecl = xmlDoc.CreateXmlDeclaration("1.0", "", "yes");


            // This is read before the declaration is inserted, so FirstChild is still the root
            // element and the attribute is added to the root.
            XmlNode element = xmlDoc.FirstChild;
            // Now we create the namespace attribute
            XmlAttribute nAttrib = xmlDoc.CreateAttribute("xmlns:xsi");
            nAttrib.Value = "http://invoice-schema.example/Invoice.xsd";
            element.Attributes.Append(nAttrib);
            // Finally we set the necessary lines
            xmlDoc.InsertBefore(xmldecl, xmlDoc.DocumentElement);

            return xmlDoc;
        }

        /// <summary>
        /// For each listed element name, rewrites every matching element whose text parses as a
        /// date so that only year, month and day remain, in the form yyyy-MM-dd. Text with a time
        /// part loses that part, and text that does not parse is left unchanged.
        /// </summary>
        void FixDates(XDocument document, List<string> nodeNames)
        {
            foreach (var nodeName in nodeNames)
            {
                var nodes = document.Descendants().Where(s => s.Name.LocalName == nodeName).ToArray();
                foreach (var node in nodes)
                {
                    DateTime date;
                    if (DateTime.TryParse(node.Value, out date))
                    {
                        node.Value = date.ToString("yyyy-MM-dd");
                    }
                }
            }
        }
    }
    #endregion

    /// <summary>
    /// Maps a special-condition code to the short patient category written into each Invoice. S01
    /// to S14 lose their leading zero, so S01 becomes "S1". The FK codes become F1 to F11 in
    /// ascending order, and N1 to N4_2 pass through unchanged. Any other member, or a code that
    /// EnumHelper.Parse cannot turn into a value, gives "", which InsertInvoice records as
    /// MissingPatientCategory.
    /// </summary>
    public static class CalrenixSeSpecialConditions
    {
        public static string ParseSpecialCondition(string code)
        {
            var spc = EnumHelper.Parse<SeSpecialCondition>(code);


            if (spc.HasValue)
            {
                switch (spc.Value)
                {

                    case SeSpecialCondition.S01:
                        return "S1";
                    case SeSpecialCondition.S02:
                        return "S2";
                    case SeSpecialCondition.S03:
                        return "S3";
                    case SeSpecialCondition.S04:
                        return "S4";
                    case SeSpecialCondition.S05:
                        return "S5";
                    case SeSpecialCondition.S06:
                        return "S6";
                    case SeSpecialCondition.S07:
                        return "S7";
                    case SeSpecialCondition.S08:
                        return "S8";
                    case SeSpecialCondition.S09:
                        return "S9";
                    case SeSpecialCondition.S10:
                        return "S10";
                    case SeSpecialCondition.S11:
                        return "S11";
                    case SeSpecialCondition.S12:
                        return "S12";
                    case SeSpecialCondition.S13:
                        return "S13";
                    case SeSpecialCondition.S14:
                        return "S14";

                    case SeSpecialCondition.FK5100:
                        return "F1";
                    case SeSpecialCondition.FK5300:
                        return "F2";
                    case SeSpecialCondition.FK5500:
                        return "F3";
                    case SeSpecialCondition.FK5700:
                        return "F4";
                    case SeSpecialCondition.FK5900:
                        return "F5";
                    case SeSpecialCondition.FK6100:
                        return "F6";
                    case SeSpecialCondition.FK6300:
                        return "F7";

                    case SeSpecialCondition.FK6500:
                        return "F8";
                    case SeSpecialCondition.FK6700:
                        return "F9";
                    case SeSpecialCondition.FK6900:
                        return "F10";
                    case SeSpecialCondition.FK7100:
                        return "F11";

                    case SeSpecialCondition.N1:
                        return "N1";
                    case SeSpecialCondition.N2:
                        return "N2";
                    case SeSpecialCondition.N3:
                        return "N3";
                    case SeSpecialCondition.N4:
                        return "N4";
                    case SeSpecialCondition.N4_2:
                        return "N4_2";

                }

            }

            return "";

        }
    }
}
