/*
 * Builds the data for a Symfoni invoice export. SetupDataSet reads an invoice header from the
 * first row of "FakturaLista" and invoice and treatment lines from "faktura". It fills an empty
 * DataSet, shaped by an XML schema, with a header, care provider, invoices, exemption cards,
 * treatments, patient-fee rows and file attachments. Along the way it writes each invoice's
 * attached files to a dated folder, zips them and then deletes the folder. PrepareXmlDocument
 * turns such a DataSet into XML, reordering elements and trimming dates. Problems found during
 * SetupDataSet collect in one shared error list on the instance, which ErrorCodes and
 * ErrorsAsString read afterwards. The schema name given to the constructor picks which extra
 * fields the variant writes.
 */
using System.Collections.Generic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using static OPUS.BusinessLogic.Facade;
using System.Data;
using System.Xml;
using System.Xml.Linq;
using System.Linq;
using System.Text;
using Ionic.Zip;
using System;

namespace OPUS.General.Xml
{
    /// <summary>
    /// Overrides SetupDataSet, PrepareXmlDocument and ErrorCodes of OpusXmlGenerator. The _Id
    /// values written into rows are the nesting keys that DataSet.GetXml uses to place child
    /// elements under their parents, so they must match between parent and child tables.
    /// </summary>
    public class SymfoniInvoiceXMLGenerator : OpusXmlGenerator
    {
        /// <summary>
        /// Filled during SetupDataSet and only ever appended to, so calling SetupDataSet twice on
        /// one instance keeps the first run's errors.
        /// </summary>
        private List<ErrorItem> _errorItems = new List<ErrorItem>();
        /// <summary>
        /// Used only to build the name of the attachment folder.
        /// </summary>
        private int _InvoiceId;

        /// <summary>
        /// Normal rows are exported as they are, Credit rows are exported with IsCredit set, and
        /// Skip rows are left out.
        /// </summary>
        enum SymfoniRowType {Normal, Credit, Skip};
        enum PatxType { Patient, County, None };
        private const string PATIENT_AMOUNT = "patAvg";
        /// <summary>
        /// Output XML path from the constructor; its directory receives the attachment folder and
        /// zip.
        /// </summary>
        private string path;
        /// <summary>
        /// Scratch fields overwritten for each invoice or attachment inside SetupDataSet's loop.
        /// </summary>
        private string query;
        private DataSet fileDs;
        private string fileName;
        private string fileType;
        private Guid fileGuid;
        private string fullXmlPath;
        /// <summary>
        /// Folder values derived once per SetupDataSet call from path and _InvoiceId.
        /// </summary>
        private string defaultPath;
        private string folderName;
        private string folderPath;

        /// <summary>
        /// Set for each new invoice before its Insert calls run, so the error items they record
        /// carry that invoice's customer number.
        /// </summary>
        private string _customerNo;
        /// <summary>
        /// Variant flags set by the constructor; at most one is true, and all stay false for any
        /// other schema name.
        /// </summary>
        private bool _includeHsaID;
        private bool _isOstrabrilato;
        private bool _isVastmanland;

        #region Symfoni Xml Sort Order
        /// <summary>
        /// Child order for each Invoice element, applied by OrderElements; elements whose name is
        /// not listed go after all listed ones.
        /// </summary>
        private static List<string> SortOrderInvoiceElements = new List<string> { "InvoiceNumber", "ClinicId", "SocialSecurityNumber", "PreAssessmentSerialNumber",
            "PatientCategory", "ExemptionCard", "Notes", "IsHospitalized", "ResponsibleDentistHSAId", "VisitType", "Treatments", "FileAttachments", "ValidationFaults", "CancelledReason" };
        #endregion


        /// <summary>
        /// The schema name is compared exactly and case-sensitively. An unlisted name gives the
        /// base variant, which writes ResponsibleDentistHSAId on the invoice for some patient
        /// categories, whereas "SymfoniInvoiceV2" writes an HSA Id on each treatment instead.
        /// </summary>
        public SymfoniInvoiceXMLGenerator(DataSet ds, string pathToFile, string schemaName, int invoiceId, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        {
            _InvoiceId = invoiceId;
            path = pathToFile;

            if (schemaName == "SymfoniInvoiceV2")
            {
                _includeHsaID = true;
            }
            else if (schemaName == "SymfoniInvoiceOsterbrilatoV2")
            {
                _isOstrabrilato = true;
            }
            else if (schemaName == "SymfoniInvoiceVastmanland")
            {
                _isVastmanland = true;
            }
        }

        /// <summary>
        /// Maps the first digit of a care model to a visit type: 1 or 2 give "M", 3 gives "H", 4
        /// gives "A". For example, "31" gives "H". The value must be longer than one character, so
        /// "3" alone, an empty string or a first digit outside 1-4 all give "".
        /// </summary>
        private string GetVisitType(string careModel)
        {
            if (careModel.Length > 1)
            {
                careModel = careModel.Substring(0, 1);
                switch (careModel)
                {
                    case "1":
                    case "2":
                        return "M";
                    case "3":
                        return "H";
                    case "4":
                        return "A";
                }
            }
            return "";
        }

        /// <summary>
        /// The invoice's own care model wins. The county's visit type is the fallback, e.g.
        /// careModel "" with countyVisitType "M" returns "M"; if both are empty the result is "".
        /// </summary>
        private string GetVisitType(string careModel, string countyVisitType)
        {
            string visitType = GetVisitType(careModel);
            if (!string.IsNullOrWhiteSpace(visitType))
            {
                return visitType;
            }
            else
            {
                return countyVisitType;
            }
        }

        /// <summary>
        /// Reading the schema first creates every target table with its relation columns, so the
        /// later NewRow calls have the right shape. Header values come from row 0 of
        /// "FakturaLista". Each "faktura" row with a nonzero Hon then either opens a new Invoice or
        /// adds a Treatment to the current one. Attachments for each new invoice are fetched and
        /// written to disk as the loop goes. Errors are recorded, never thrown, so the DataSet is
        /// returned even when data is missing.
        /// </summary>
        public override DataSet SetupDataSet(System.IO.Stream xmlSchema, DataSet ds)
        {
            DataSet newDs = new DataSet();

            newDs.ReadXmlSchema(xmlSchema);
            // DataSet.GetXml uses this name as the root element of the generated XML.
            newDs.DataSetName = "InvoiceFile";

            // These are called Treatment1, Treatment2, ... but we only add one Treatment element at a time so Treatment_Id don't work as a referance then. So we increment for every Treatment/middle element.
            int TreatmentMiddle_Id = 0;
            // Index for when the same invoice is placed in the list of rows twice.
            int prevInvoiceId = 0;

            // These are called Invoice1, Invoice2, ... but we only add one invoice per file
            int Invoices_Id = 0;
            // These are for indexing all elements (invoice, exemption cards, treatments,..).
            int invoice_Id = -1;
            // invoice_Id and fileAttachment_id start at -1, so the first invoice gets 0, while
            // TreatmentMiddle_Id starts at 0 and gets 1. All three advance together once per new
            // invoice, so the second invoice gets 1, 2 and 1.
            int fileAttachment_id = -1;

            // Invoices_Id is 0 here and doubles as the row index, so only the first row of
            // FakturaLista supplies header data. A missing clinic number is recorded as an error,
            // and export continues with "".
            string ClinicId = OpusConvertDBNull.NullToString(ds.Tables["FakturaLista"].Rows[Invoices_Id]["ClinicNo"]);

            if (ClinicId == "")
            {
                _errorItems.Add(new ErrorItem(ErrorCode.MissingClinicNumber, ""));
            }

            DateTime VerificationDate = OpusConvertDBNull.NullToDate(ds.Tables["FakturaLista"].Rows[Invoices_Id]["Dato"]);

            string InvoiceFileNumber;

            // OCR is preferred. A DBNull OCR gives "" from ToString, so BetNo is used instead.
            if (ds.Tables["FakturaLista"].Rows[Invoices_Id]["OCR"].ToString() != "")
            {
                InvoiceFileNumber = OpusConvertDBNull.NullToString(ds.Tables["FakturaLista"].Rows[Invoices_Id]["OCR"]);
            }
            else
            {
                InvoiceFileNumber = OpusConvertDBNull.NullToString(ds.Tables["FakturaLista"].Rows[Invoices_Id]["BetNo"]);
            }

            // The county's care model gives the fallback visit type for invoices whose own care
            // model does not map to one.
            string countyCareModel = OpusConvertDBNull.NullToString(ds.Tables["fakturaLista"].Rows[Invoices_Id]["CountyCareModel"]);
            string countyVisitType = GetVisitType(countyCareModel);

            DataRow invoiceHeader = newDs.Tables["InvoiceHeader"].NewRow();
            invoiceHeader["VerificationDate"] = VerificationDate;
            // Keeps only the last 14 characters; see CorrectInvoiceFileNumber.
            invoiceHeader["InvoiceFileNumber"] = CorrectInvoiceFileNumber(InvoiceFileNumber);

            // Only the Västmanland variant sets ForValidationOnly; the other variants leave the
            // column unset.
            if (_isVastmanland)
            {
                invoiceHeader["ForValidationOnly"] = false;
            }

            // CareProvider rows point back to this header through the same id.
            invoiceHeader["InvoiceHeader_Id"] = Invoices_Id;

            newDs.Tables["InvoiceHeader"].Rows.Add(invoiceHeader);


            InsertCareProvider(ds.Tables["FakturaLista"].Rows[Invoices_Id], newDs, Invoices_Id);


            // A single Invoices container with id 0; every Invoice row refers to it through
            // Invoices_Id.
            DataRow invoices = newDs.Tables["Invoices"].NewRow();
            invoices["Invoices_Id"] = Invoices_Id;
            newDs.Tables["Invoices"].Rows.Add(invoices);

            // The folder is created beside the output XML file. For example, an output of
            // C:\out\inv.xml gives C:\out\Bifogade filer_<invoiceId>_<yyyyMMdd>.
            fullXmlPath = System.IO.Path.GetFullPath(path);
            int xmlPos = fullXmlPath.LastIndexOf("\\");
            defaultPath = fullXmlPath.Substring(0, xmlPos + 1);
            folderName = "Bifogade filer_" + _InvoiceId + "_" + DateTime.Now.ToString("yyyyMMdd");
            folderPath = System.IO.Path.Combine(defaultPath, folderName);
            System.IO.Directory.CreateDirectory(folderPath);

            //Faktura = Invoice, not invoiceHeader
            foreach (DataRow invoice in ds.Tables["faktura"].Rows)
            {
                // Rows with a zero or null Hon are ignored entirely: they neither open an invoice
                // nor add a treatment. Each remaining row triggers one database lookup in
                // GetSymfoniRowType.
                if (OpusConvertDBNull.NullToInt(invoice["Hon"]) != 0)
                {
                    // Must run before the row is used, because for a Credit row it rewrites the
                    // row's UniqueID, which becomes the Treatment id.
                    SymfoniRowType rowType = GetSymfoniRowType(ds, invoice);

                    // Rows of one invoice are expected to be consecutive by FaktId: the first row
                    // opens the Invoice and the following rows only add treatments. If a FaktId
                    // reappears after a different one, it opens a second Invoice. prevInvoiceId
                    // starts at 0, so a first row whose FaktId is 0 takes the else branch.
                    if (prevInvoiceId != OpusConvertDBNull.NullToInt(invoice["FaktId"]))
                    {
                        // Skip non-credited restored rows (exists in jrRestored with jrOrg_ID, and in faktura).
                        // This makes the only faktura rows that are non-restored or credited to be transferred to symfoni.
                        if (rowType == SymfoniRowType.Skip)
                        {
                            // This continue runs before prevInvoiceId is updated, so when an
                            // invoice's first row is skipped, its next row opens the invoice
                            // instead.
                            continue;
                        }
                        // Numbers this invoice's attachments from 1 in the generated file names.
                        int filenumber = 0;
                        prevInvoiceId = OpusConvertDBNull.NullToInt(invoice["FaktId"]);
                        _customerNo = OpusConvertDBNull.NullToString(invoice["CustomerNo"]);

                        invoice_Id++;
                        TreatmentMiddle_Id++;
                        fileAttachment_id++;

                        InsertInvoice(invoice, newDs, Invoices_Id, invoice_Id, ClinicId, countyVisitType);
                        InsertExemptionCard(invoice, newDs, invoice_Id);
                        // Passing true creates the invoice's Treatments container.
                        // InsertPatientFee then adds its row under the same TreatmentMiddle_Id.
                        InsertTreatments(invoice, newDs, invoice_Id, TreatmentMiddle_Id, true, rowType);
                        InsertPatientFee(invoice, newDs, invoice_Id, TreatmentMiddle_Id);
                        // Looks up the files linked to this row's journal ID. Each result row
                        // yields one attachment.
                        query = "Select FileTitle, FileType, FileItemGUID From FileItem As F Where F.FileItemGUID In (Select FileGUID From lnkDentalRecordfileitem As L Where Journal_ID = " + invoice["ID"]?.ToString() + " )";

                        // An unnamed result table gets the default name "Table", which the loop
                        // below reads.
                        fileDs = DatabaseFactory.ExecuteDataSet(query, null, null, null, 30, CommandType.Text);
                        // Makes InsertFileAttachments create the FileAttachments container only
                        // for the first file of the invoice.
                        var isFirst = true;
                        FileController fileController = new FileController();
                        foreach (DataRow row in fileDs.Tables["Table"].Rows)
                        {
                            filenumber++;
                            FileData fildata = new FileData();
                            // int.Parse throws if No is not an integer. For No "123", the second
                            // file titled "x.pdf" becomes "Referensnr123_Fil2_x.pdf"; GetFileName
                            // drops any directory part of the title.
                            int RefGranskning = int.Parse(invoice["No"].ToString());
                            fileName = "Referensnr" + RefGranskning.ToString() + "_Fil" + filenumber.ToString() + "_" + System.IO.Path.GetFileName(row["FileTitle"].ToString());
                            fileType = row["FileType"].ToString();
                            fileGuid = (Guid)row["FileItemGUID"];
                            fildata = fileController.GetFileData(fileGuid);

                            InsertFileAttachments(invoice, newDs, invoice_Id, fileAttachment_id, isFirst, fileName);

                            // Written into the temporary folder so that it ends up in the zip
                            // created after the loop.
                            string FILENAMEPATH = folderPath + "\\" + fileName;
                            fileController.CreateFileOnDisk(fildata, FILENAMEPATH);
                            isFirst = false;
                        }
                    }
                    else
                    {
                        //Treatement
                        if (rowType != SymfoniRowType.Skip)
                        {
                            // Later rows of the same invoice append a Treatment under the current
                            // container and do not create another one.
                            InsertTreatments(invoice, newDs, invoice_Id, TreatmentMiddle_Id, false, rowType);
                        }
                    }
                }
            }

           // A zip named after the folder plus ".zip" is written next to it only when the folder
           // holds files. AddSelectedFiles with "" and false puts the files at the archive root
           // and does not recurse.
           if (System.IO.Directory.EnumerateFiles(folderPath).Count() > 0)
            {
                using (ZipFile zip = new ZipFile(folderPath + "\\"))
                {  
                    zip.AddSelectedFiles("*.*", folderPath, "", false);
                    zip.Save(folderPath + ".zip");
                }
            }
            // Deleted recursively whether or not a zip was made, so only the zip, if any, stays on
            // disk.
            System.IO.Directory.Delete(folderPath, true);
            return newDs;
        }

        /// <summary>
        /// Runs two queries in one batch. Table 0 holds JrRestored rows where this row is the
        /// original, and table 1 holds rows where this row is the restored one. A row whose
        /// counterpart is also present in "faktura" is Skip. An original whose counterpart is
        /// absent is Normal. A restored row whose original is absent is Credit.
        /// </summary>
        private SymfoniRowType GetSymfoniRowType(DataSet ds, DataRow invoiceRow)
        {
            string query = "Select * From JrRestored Where JrOrg_ID = " + int.Parse(invoiceRow["UniqueID"].ToString()).ToString() + ";";
            query += "Select * From JrRestored Where JrRestored_ID = " + int.Parse(invoiceRow["UniqueID"].ToString());

            DataSet dsRestored = DatabaseFactory.ExecuteDataSet(query, null, null, null, 30, CommandType.Text);

            if (dsRestored.Tables[0].Rows.Count == 0 && dsRestored.Tables[1].Rows.Count == 0)
            {
                // Neither table has a row, so the line has never been restored.
                return SymfoniRowType.Normal;
            }
            else if (dsRestored.Tables[0].Rows.Count == 1)
            {
                // Deleted row
                if (ds.Tables["faktura"].AsEnumerable().Where(
                    r => r.Field<int>("UniqueID") == (int)dsRestored.Tables[0].Rows[0]["JrRestored_Id"]).Count() > 0)
                {
                    // Credited rows
                    return SymfoniRowType.Skip;
                }
                else
                {
                    // The restored counterpart is not in this export, so the original row is sent
                    // normally.
                    return SymfoniRowType.Normal;
                }
            }
            else if (dsRestored.Tables[1].Rows.Count == 1)
            {
                // Credit Invoice
                if (ds.Tables["faktura"].AsEnumerable().Where(

                    // Try to find row if credited
                    r => r.Field<int>("UniqueID") == (int)dsRestored.Tables[1].Rows[0]["JrOrg_Id"]).Count() > 0)
                {
                    // Credited Row
                    return SymfoniRowType.Skip;
                }
                else
                {
                    // Credited Row
                    invoiceRow["UniqueID"] = dsRestored.Tables[1].Rows[0]["JrOrg_Id"];
                    // For example, UniqueID 10 with a JrRestored row (JrOrg_ID 5, JrRestored_ID
                    // 10) and no faktura row 5 becomes Credit, and its UniqueID is changed to 5 in
                    // the caller's row.
                    return SymfoniRowType.Credit;
                }
            }

            // Reached when table 0 has more than one row and table 1 has none or more than one.
            return SymfoniRowType.Normal;
        }

        /// <summary>
        /// Adds the patient's fee as an extra Treatment under the invoice's Treatments container,
        /// priced from PatAvg. The Östra Brilato variant writes it as "AFL" with a row id and
        /// performer identity number; the other variants write "PATX". The row is built and
        /// validated first but added only when PatAvg is nonzero, so errors can be recorded for a
        /// fee row that is then left out.
        /// </summary>
        private void InsertPatientFee(DataRow drInvoice, DataSet newDs, int Invoice_Id, int Treatments_Id)
        {
            DataRow Treatment = newDs.Tables["Treatment"].NewRow();

            Treatment["Treatments_Id"] = Treatments_Id;

            if (_isOstrabrilato)
            {
                Treatment["id"] = drInvoice["IdPatientInvoiceRow"];
                Treatment["TreatmentCode"] = "AFL";
                string carePerformerIdentityNumber = OpusConvertDBNull.NullToString(drInvoice["EmployeePersonalNo"]).Replace("-", "");
                Treatment["CarePerformerIdentityNumber"] = carePerformerIdentityNumber;

                // After dashes are removed the number must be exactly 12 characters, e.g. an 8+4
                // digit form with a dash passes and a 10+dash form does not. The error item
                // carries the employee's displayed name.
                if (carePerformerIdentityNumber.Length != 12)
                {
                    _errorItems.Add(new ErrorItem(ErrorCode.MissingEmployeePersonalNo, drInvoice["EmployeeDisplayedName"].ToString()));
                }
            }
            else
            {
                Treatment["TreatmentCode"] = "PATX";
            }
            int tann = OpusConvertDBNull.NullToInt(drInvoice["Tann"]);
            int jaw = OpusConvertDBNull.NullToInt(drInvoice["Jaw"]);
            // A positive tooth number is used as is. Otherwise Jaw 0 gives "", Jaw 1 gives "ÖK"
            // and any other Jaw value, e.g. 2 or -1, gives "UK".
            if (tann > 0)
            {
                Treatment["ToothCode"] = tann;
            }
            else if (jaw == 0)
            {
                Treatment["ToothCode"] = "";
            }
            else if (jaw == 1)
            {
                Treatment["ToothCode"] = "ÖK";
            }
            else
            {
                Treatment["ToothCode"] = "UK";
            }
            Treatment["TreatmentDate"] = OpusConvertDBNull.NullToDate(drInvoice["Dato"]);
            
            // In the HSA Id variant every treatment row carries the performer's HSA Id. A missing
            // Id records the employee personal number, which HealthCareProvidersMissingHsaId later
            // turns into a name.
            if (_includeHsaID)
            {
                string hsaId = OpusConvertDBNull.NullToString(drInvoice["NationalRegistryId"]);
                Treatment["CarePerformerHsaId"] = hsaId;

                if (string.IsNullOrWhiteSpace(hsaId))
                {
                    _errorItems.Add(new ErrorItem(ErrorCode.MissingDentistHSAId, drInvoice["EmployeePersonalNo"].ToString()));
                }
            }

            Treatment["Price"] = OpusConvertDBNull.NullToInt(drInvoice["PatAvg"]);
            // Price is set before the check, so a zero fee row is simply discarded.
            if (OpusConvertDBNull.NullToInt(drInvoice["PatAvg"]) != 0)
            {
                newDs.Tables["Treatment"].Rows.Add(Treatment);
            }
        }

        /// <summary>
        /// Writes the company name and organisation number with dashes removed, linked to the
        /// header by InvoiceHeader_Id.
        /// </summary>
        private void InsertCareProvider(DataRow dataRow, DataSet newDs, int InvoiceHeader_Id)
        {
            DataRow CareProvider = newDs.Tables["CareProvider"].NewRow();

            CareProvider["Name"] = OpusConvertDBNull.NullToString(dataRow["CompanyName"]);
            CareProvider["CIN"] = OpusConvertDBNull.NullToString(dataRow["OrgNo"]).Replace("-", "");
            CareProvider["InvoiceHeader_Id"] = InvoiceHeader_Id;

            newDs.Tables["CareProvider"].Rows.Add(CareProvider);
        }

        /// <summary>
        /// Writes one Invoice row and records errors for missing or badly formatted data; the row
        /// is added even when errors are found. The type starts as "FHB" and becomes "EjFHB" when
        /// there is no preliminary assessment number.
        /// </summary>
        private void InsertInvoice(DataRow drInvoice, DataSet newDs, int Invoices_Id, int Invoice_Id, string ClinicId, string countyVisitType)
        {
            DataRow Invoice = newDs.Tables["Invoice"].NewRow();

            Invoice["type"] = "FHB";

            Invoice["InvoiceNumber"] = OpusConvertDBNull.NullToString(drInvoice["No"]);

            Invoice["ClinicId"] = ClinicId;
            Invoice["SocialSecurityNumber"] = OpusConvertDBNull.NullToString(drInvoice["DisplayedPersonalNo"]).Replace("-", "");
            
            string preAssessmentSerialNumber = OpusConvertDBNull.NullToString(drInvoice["PreliminaryAssessmentNr"]);
            if (preAssessmentSerialNumber != "")
            {
                // The formatted value is written even if validation fails. The check strips dashes
                // and requires 10 digits, so "1234-567890" passes and "12345" fails.
                Invoice["PreAssessmentSerialNumber"] = FormatPreAssesmentSerialNumber(preAssessmentSerialNumber);
                if (!ValidatePreAssessmentSerialNumber(preAssessmentSerialNumber))
                {
                    _errorItems.Add(new ErrorItem(ErrorCode.WrongPreAssessmentSerialNumber, _customerNo));
                }
            }
            else
            {
                Invoice["type"] = "EjFHB";
            }

            // An empty parsed category is written as "" and recorded as an error.
            string patientCategory = SymfoniSeSpecialConditions.ParseSpecialCondition(OpusConvertDBNull.NullToString(drInvoice["SpecialCondition"]));
            Invoice["PatientCategory"] = patientCategory;
            if (patientCategory == "")
            {
                _errorItems.Add(new ErrorItem(ErrorCode.MissingPatientCategory, _customerNo));
            }


            Invoice["Invoice_Id"] = Invoice_Id;
            Invoice["Invoices_Id"] = Invoices_Id;

            string careModel = OpusConvertDBNull.NullToString(drInvoice["CareModel"]);
            // The invoice's own care model is tried before the county fallback computed in
            // SetupDataSet. If neither maps to M, H or A, VisitType is left unset and an error is
            // recorded.
            string visitType = this.GetVisitType(careModel, countyVisitType);
            if (!string.IsNullOrWhiteSpace(visitType))
            {
                Invoice["VisitType"] = visitType;
            }
            else
            {
                _errorItems.Add(new ErrorItem(ErrorCode.UnableToSetVisitType, _customerNo));
            }

            // Only the base variant writes a responsible dentist HSA Id here, and only for
            // categories S9, S10 and ORT; the HSA Id variant writes it on each treatment instead.
            // The error stores the employee personal number rather than the customer number.
            if (!_isOstrabrilato && !_includeHsaID && this.IsHsaIdRequired(patientCategory))
            {
                string responsibleDentistHSAId = OpusConvertDBNull.NullToString(drInvoice["NationalRegistryId"]);
                Invoice["ResponsibleDentistHSAId"] = responsibleDentistHSAId;

                if (string.IsNullOrWhiteSpace(responsibleDentistHSAId))
                {
                    _errorItems.Add(new ErrorItem(ErrorCode.MissingDentistHSAId, drInvoice["EmployeePersonalNo"].ToString()));
                }
            }

            // Parse Ssn
            string ssn = OpusConvertDBNull.NullToString(drInvoice["DisplayedPersonalNo"]);
            // Dashes are removed before the check, so a 12-digit number with one dash passes,
            // while a 10-digit form fails.
            if (!ValidateSsn(ssn))
            {
                _errorItems.Add(new ErrorItem(ErrorCode.MissingPatientPersonalNo, _customerNo));
            }

            newDs.Tables["Invoice"].Rows.Add(Invoice);
        }

        /// <summary>
        /// Exact, case-sensitive match on the parsed category.
        /// </summary>
        private bool IsHsaIdRequired(string patientCategory)
        {
            return patientCategory == "S9" || patientCategory == "S10" || patientCategory == "ORT";
        }

        /// <summary>
        /// Keeps only characters for which char.IsDigit holds, e.g. "AB-12 34" gives "1234".
        /// </summary>
        private string GetDigitsFromString(string inString)
        {
            return new string(inString.Where(char.IsDigit).ToArray());
        }

        /// <summary>
        /// Blank or whitespace-only input gives "". Otherwise every non-digit character is removed.
        /// </summary>
        private string CorrectExemptionCardNo(string cardNo)
        {
            if (string.IsNullOrWhiteSpace(cardNo))
            {
                return "";
            }
            else
            {
                return GetDigitsFromString(cardNo.Trim());
            }
        }

        /// <summary>
        /// The row is added only when a card number remains after cleaning. Dates are filled even
        /// when the row is then discarded.
        /// </summary>
        private void InsertExemptionCard(DataRow drInvoice, DataSet newDs, int Invoice_Id)
        {
            DataRow ExemptionCard = newDs.Tables["ExemptionCard"].NewRow();
            string cardNo = CorrectExemptionCardNo(OpusConvertDBNull.NullToString(drInvoice["FreePrescriptionCardNo"]));
            
            ExemptionCard["Number"] = cardNo;
            ExemptionCard["ValidFrom"] = OpusConvertDBNull.NullToDate(drInvoice["FreePrescriptionCardDate"]);
            ExemptionCard["ValidTo"] = OpusConvertDBNull.NullToDate(drInvoice["FreePrescriptionCardDateEnd"]);
            ExemptionCard["Invoice_Id"] = Invoice_Id;

            if (cardNo != "")
            {
                // Numbers longer than 8 digits keep their first 8, e.g. "1234567890" becomes
                // "12345678", and an error naming the customer is recorded.
                if (cardNo.Length > 8)
                {
                    string cutFreePrescriptionNo = cardNo.Substring(0, 8);
                    ExemptionCard["Number"] = cutFreePrescriptionNo;
                    _errorItems.Add(new ErrorItem(ErrorCode.ExemptionCardNoExceeded, _customerNo));
                }

                newDs.Tables["ExemptionCard"].Rows.Add(ExemptionCard);
            }
        }

        /// <summary>
        /// The Treatments container is created before Kode is checked, and Kode of 0 or below then
        /// returns. addTreatments is true only on an invoice's first row, so the container exists
        /// once per invoice.
        /// </summary>
        private void InsertTreatments(DataRow drInvoice, DataSet newDs, int Invoice_Id, int Treatments_Id, bool addTreatments, SymfoniRowType rowType)
        {
            int treatmentCode = OpusConvertDBNull.NullToInt(drInvoice["Kode"]);

            if (addTreatments)
            {
                DataRow Treatments = newDs.Tables["Treatments"].NewRow();
                Treatments["Treatments_Id"] = Treatments_Id;
                Treatments["Invoice_Id"] = Invoice_Id;
                newDs.Tables["Treatments"].Rows.Add(Treatments);
            }

            if (treatmentCode <= 0)
            {
                return;
            }

            DataRow Treatment = newDs.Tables["Treatment"].NewRow();
            // For Credit rows this is the original row's id, because GetSymfoniRowType has already
            // overwritten UniqueID.
            Treatment["id"] = drInvoice["UniqueID"];
            Treatment["Treatments_Id"] = Treatments_Id;


            DatabaseFactory.ExecuteDataSet("SELECT * FROM JrRestored", null, null, null, 30, CommandType.Text);


            // IsCredit is set only for Credit rows; other rows leave the column empty.
            if (rowType == SymfoniRowType.Credit)
            {
                Treatment["IsCredit"] = true;
            }

            // Codes 2000, 2100, 2200, 2300 and 2400 produce no Treatment row at all; the row built
            // above is dropped.
            if (!(treatmentCode == 2000 || treatmentCode == 2100 || treatmentCode == 2200 || treatmentCode == 2300 || treatmentCode == 2400))
            {

                string TakstId = OpusConvertDBNull.NullToString(drInvoice["TakstId"]);
                if (string.IsNullOrWhiteSpace(TakstId))
                {
                    // An empty or whitespace TakstId is sent as treatment code "0".
                    TakstId = "0";
                }
                Treatment["TreatmentCode"] = TakstId;

                int tann = OpusConvertDBNull.NullToInt(drInvoice["Tann"]);
                int jaw = OpusConvertDBNull.NullToInt(drInvoice["Jaw"]);
                if (tann > 0)
                {
                    Treatment["ToothCode"] = tann;
                }
                else if (jaw == 0)
                {
                    Treatment["ToothCode"] = "";
                }
                else if (jaw == 1)
                {
                    Treatment["ToothCode"] = "ÖK";
                }
                else
                {
                    Treatment["ToothCode"] = "UK";
                }
                // Uses the treatment date BehDato, whereas the patient fee row uses the invoice
                // date Dato.
                Treatment["TreatmentDate"] = OpusConvertDBNull.NullToDate(drInvoice["BehDato"]);

                if (_isOstrabrilato)
                {
                    string carePerformerIdentityNumber = OpusConvertDBNull.NullToString(drInvoice["EmployeePersonalNo"]).Replace("-", "");
                    Treatment["CarePerformerIdentityNumber"] = carePerformerIdentityNumber;

                    if (carePerformerIdentityNumber.Length != 12)
                    {
                        _errorItems.Add(new ErrorItem(ErrorCode.MissingEmployeePersonalNo, drInvoice["EmployeeDisplayedName"].ToString()));
                    }
                }

                if (_includeHsaID)
                {
                    string hsaId = OpusConvertDBNull.NullToString(drInvoice["NationalRegistryId"]);
                    Treatment["CarePerformerHsaId"] = hsaId;

                    if (string.IsNullOrWhiteSpace(hsaId))
                    {
                        _errorItems.Add(new ErrorItem(ErrorCode.MissingDentistHSAId, drInvoice["EmployeePersonalNo"].ToString()));
                    }
                }

                // TimeInMinutes is written only when positive, so zero or null time leaves the
                // column unset.
                if (OpusConvertDBNull.NullToInt(drInvoice["TidsDebTid"]) > 0)
                {
                    Treatment["TimeInMinutes"] = OpusConvertDBNull.NullToInt(drInvoice["TidsDebTid"]);
                }

                // The treatment's price is the row's Hon, which SetupDataSet has already checked
                // to be nonzero.
                Treatment["Price"] = OpusConvertDBNull.NullToInt(drInvoice["Hon"]);
                newDs.Tables["Treatment"].Rows.Add(Treatment);
            }
        }

        /// <summary>
        /// When AddFileAttachments is true, creates the invoice's FileAttachments container with
        /// the given id. It always adds one FileAttachment row under that id, holding only the file
        /// name.
        /// </summary>
        private void InsertFileAttachments(DataRow drInvoice, DataSet newDs, int Invoice_Id, int FileAttachments_Id, bool AddFileAttachments, string filename)
        {
            if (AddFileAttachments)
            {
                DataRow Treatments = newDs.Tables["FileAttachments"].NewRow();
                Treatments["FileAttachments_Id"] = FileAttachments_Id;
                Treatments["Invoice_Id"] = Invoice_Id;
                newDs.Tables["FileAttachments"].Rows.Add(Treatments);
            }

            DataRow FileAttachment = newDs.Tables["FileAttachment"].NewRow();
            FileAttachment["FileName"] = filename;
            FileAttachment["FileAttachments_Id"] = FileAttachments_Id;
            newDs.Tables["FileAttachment"].Rows.Add(FileAttachment);
        }

        /// <summary>
        /// Returns one code for each recorded item, in the order recorded, with duplicates kept.
        /// </summary>
        public override List<ErrorCode> ErrorCodes()
        {
            List<ErrorCode> errorCodes = new List<ErrorCode>();
            foreach (ErrorItem item in _errorItems)
            {
                errorCodes.Add(item.ErrorCode);
            }
            return errorCodes;
        }

        /// <summary>
        /// Builds a Swedish message listing the problems. Codes that name patients or employees are
        /// written once, with every affected person joined by commas; the flags stop later items of
        /// the same code from repeating it. General, account, clinic, cost-center, organisation and
        /// exemption-card messages repeat for each item. The result is "" when no handled code was
        /// recorded; otherwise a leading explanation and closing advice are added.
        /// </summary>
        public string ErrorsAsString()
        {
            StringBuilder sb = new StringBuilder();

            bool addedMissingPatientCategory = false;
            bool addedWrongPreAssessmentSerialNumber = false;
            bool addedMissingCareModel = false;
            bool addedMissingDentistHSAId = false;
            bool addedMissingPatientSSN = false;
            bool addedMissingEmployeePersonalNo = false;

            foreach (ErrorItem errorItem in _errorItems)
            {
                switch (errorItem.ErrorCode)
                {
                    case ErrorCode.General:
                        sb.AppendLine("Ett fel inträffade vid export av fil");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.MissingAccountNumber:
                        sb.AppendLine("Giro/kontonummer saknas");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.MissingClinicNumber:
                        sb.AppendLine("Kliniknummer saknas eller är felaktigt ifyllt");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.MissingCostCenter:
                        sb.AppendLine("Kostnadsställe saknas eller är felaktigt ifyllt");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.MissingOrganisationNumber:
                        sb.AppendLine("Organisationsnummer saknas");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.MissingPatientCategory:
                        if (!addedMissingPatientCategory)
                        {
                            List<string> patientsMissingPatientCategory = this.PatientsMissingPatientCategory();
                            sb.AppendLine("Patientkategori saknas på patientens Registerkort. Detta gäller för patient: " + string.Join(",", patientsMissingPatientCategory.ToArray()));
                            sb.AppendLine("");
                            addedMissingPatientCategory = true;
                        }
                        break;
                    case ErrorCode.WrongPreAssessmentSerialNumber:
                        if (!addedWrongPreAssessmentSerialNumber)
                        {
                            List<string> patientsWithWrongPreAssessmentSerialNumber = this.PatientsWithWrongPreAssessmentSerialNumber();
                            sb.AppendLine("Felaktigt format på förhandsbedömningsnummer på patient: " + string.Join(",", patientsWithWrongPreAssessmentSerialNumber.ToArray()));
                            sb.AppendLine("");
                            addedWrongPreAssessmentSerialNumber = true;
                        }
                        break;
                    case ErrorCode.ExemptionCardNoExceeded:
                        sb.AppendLine("Frikortsnummer på patient " + errorItem.CustomerNo + " ej exporterat korrekt, innehåller för många siffror.");
                        sb.AppendLine("");
                        break;
                    case ErrorCode.UnableToSetVisitType:
                        if (!addedMissingCareModel)
                        {
                            List<string> patientsMissingCareModel = this.PatientsMissingCareModel();
                            sb.AppendLine("Vårdmodellerna för patient och/eller landstingets Registerkort. Vid export till Symfoni krävs en vårdmodell som börjar på 1-4. Detta gäller för patient: " + string.Join(",", patientsMissingCareModel.ToArray()));
                            sb.AppendLine("");
                            addedMissingCareModel = true;
                        }
                        break;
                    case ErrorCode.MissingDentistHSAId:
                        if (!addedMissingDentistHSAId)
                        {
                            List<string> healthCareProvidersMissingHsaId = this.HealthCareProvidersMissingHsaId();
                            // The wording depends on the variant: the HSA Id variant requires an
                            // Id on every treatment, the others only for certain patient
                            // categories.
                            if (_includeHsaID)
                            {
                                sb.AppendLine("Behandlaren " + string.Join(",", healthCareProvidersMissingHsaId.ToArray()) + " saknar HSA Id. Detta är ett krav för alla utförda åtgärder. Vänligen fyll i detta på behandlarens registerkort under Verktyg. ");
                            }
                            else 
                            {
                                sb.AppendLine("Behandlaren " + string.Join(",", healthCareProvidersMissingHsaId.ToArray()) + " saknar HSA Id. Detta är ett krav för patientkategori S9 och S10. Vänligen fyll i detta på behandlarens registerkort under Verktyg. ");
                            }
                            sb.AppendLine("");
                            addedMissingDentistHSAId = true;
                        }
                        break;
                    case ErrorCode.MissingPatientPersonalNo:
                        if (!addedMissingPatientSSN)
                        {
                            List<string> patientsMissingSsn = this.PatientsMissingSSN();
                            sb.AppendLine("Giltigt personnummer saknas på patient: " + string.Join(",", patientsMissingSsn.ToArray()));
                            sb.AppendLine("");
                            addedMissingPatientSSN = true;
                        }
                        break;
                    case ErrorCode.MissingEmployeePersonalNo:
                        if (!addedMissingEmployeePersonalNo)
                        {
                            // EmployeeMissingSSN already removes duplicates.
                            sb.AppendLine("Giltigt personnummer saknas på behandlare: " + string.Join(",", this.EmployeeMissingSSN()));
                            sb.AppendLine("");
                            addedMissingEmployeePersonalNo = true;
                        }
                        break;

                }
            }

            if (sb.Length != 0)
            {
                // Inserted at position 0 after the loop, so the explanation sits above all the
                // listed problems.
                sb.Insert(0, "Fakturan har exporterats till fil men kan innehålla felaktig information. Vänligen kontrollera följande information:" + Environment.NewLine + Environment.NewLine);
                sb.AppendLine("Ifall ni är osäkra på vad som behövs kompletteras så kan ni se manual eller kontakta vår support. Efter komplettering har gjorts med det som saknades, kan en ny export genomföras direkt genom högerklick på den gröna fakturaraden i Landstingsjournalen.");
                sb.AppendLine("");
                sb.AppendLine("Ni behöver inte göra om fakturan.");
            }


            return sb.ToString();
        }

        /// <summary>
        /// This and the next three methods collect customer numbers for one error code through
        /// SelectedPatients, which keeps duplicates.
        /// </summary>
        private List<string> PatientsMissingSSN()
        {
            return this.SelectedPatients(ErrorCode.MissingPatientPersonalNo);
        }

        private List<string> PatientsWithWrongPreAssessmentSerialNumber()
        {
            return this.SelectedPatients(ErrorCode.WrongPreAssessmentSerialNumber);
        }

        private List<string> PatientsMissingPatientCategory()
        {
            return this.SelectedPatients(ErrorCode.MissingPatientCategory);
        }

        private List<string> PatientsMissingCareModel()
        {
            return this.SelectedPatients(ErrorCode.UnableToSetVisitType);
        }

        /// <summary>
        /// Converts each stored personal number to the employee's display name, listing each name
        /// once. If no employee matches, the stored personal number itself is listed.
        /// </summary>
        private List<string> HealthCareProvidersMissingHsaId()
        {
            List<string> employeeMissingHsaId = new List<string>();
            foreach (ErrorItem errorItem in _errorItems)
            {
                if (errorItem.ErrorCode == ErrorCode.MissingDentistHSAId)
                {
                    // Does one employee lookup per error item, including repeated items for the
                    // same employee.
                    string employeeName = this.GetHealthCareProvidersNameBySsn(errorItem.CustomerNo);
                    if (!employeeMissingHsaId.Contains(employeeName))
                    {
                        employeeMissingHsaId.Add(employeeName);
                    }
                }
            }
            return employeeMissingHsaId;
        }

        /// <summary>
        /// The items for this code were created with the employee's displayed name, so this returns
        /// distinct names in first-seen order.
        /// </summary>
        private List<string> EmployeeMissingSSN()
        {
            List<string> customerNoList = new List<string>();
            foreach (ErrorItem errorItem in _errorItems)
            {
                if (errorItem.ErrorCode == ErrorCode.MissingEmployeePersonalNo && !customerNoList.Contains(errorItem.CustomerNo))
                {
                    customerNoList.Add(errorItem.CustomerNo);
                }
            }
            return customerNoList;
        }

        /// <summary>
        /// Parses the DataSet's XML. Single throws unless there is exactly one InvoiceHeader and
        /// exactly one Invoices element. The header is rebuilt with CareProvider, VerificationDate
        /// and InvoiceFileNumber in that order; any other child element of InvoiceHeader is
        /// removed. Each Invoice's children are then sorted and date elements are cut to the date
        /// part.
        /// </summary>
        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            XmlDocument xmlDoc = new XmlDocument();
            XDocument doc = XDocument.Parse(ds.GetXml());
            XElement newInvoiceHeaderElements = doc.Descendants().Where(x => x.Name.LocalName == "InvoiceHeader").Single();

            XElement[] verificationDateElement = newInvoiceHeaderElements.Elements().Where(s => s.Name.LocalName == "VerificationDate").ToArray();
            XElement[] careProviderElement = newInvoiceHeaderElements.Elements().Where(s => s.Name.LocalName == "CareProvider").ToArray();
            XElement[] invoiceFileElement = newInvoiceHeaderElements.Elements().Where(s => s.Name.LocalName == "InvoiceFileNumber").ToArray();
            // The three arrays were materialised with ToArray before this removal, so the elements
            // survive and can be added back.
            newInvoiceHeaderElements.Elements().Remove();

            newInvoiceHeaderElements.Add(careProviderElement);
            newInvoiceHeaderElements.Add(verificationDateElement);
            newInvoiceHeaderElements.Add(invoiceFileElement);

            foreach (XElement invoiceElement in doc.Descendants().Where(x => x.Name.LocalName == "Invoices").Single().Elements().Where(s => s.Name.LocalName == "Invoice").ToArray())
            {
                OrderElements(invoiceElement, SortOrderInvoiceElements);
            }

            List<string> nodeNames = new List<string> { "VerificationDate", "ValidFrom", "ValidTo", "TreatmentDate" };
            FixDates(doc, nodeNames);

            xmlDoc.LoadXml(doc.ToString());
            XmlDeclaration xmldecl;
            // An empty encoding argument leaves the encoding attribute out, and "yes" writes
            // standalone="yes".
            xmldecl = xmlDoc.CreateXmlDeclaration("1.0", "", "yes");
            xmlDoc.InsertBefore(xmldecl, xmlDoc.DocumentElement);

            return xmlDoc;
        }

        private void OrderElements(XElement parent, List<string> orderedNames)
        {
            // OrderBy is stable, so unlisted names all sort by int.MaxValue and keep their
            // original relative order at the end. Only child elements are kept: ReplaceNodes drops
            // other child nodes, while attributes remain.
            var sortedChildren = parent.Elements().OrderBy(e => orderedNames.IndexOf(e.Name.LocalName) >= 0 ? orderedNames.IndexOf(e.Name.LocalName) : int.MaxValue);
            parent.ReplaceNodes(sortedChildren);
        }

        /// <summary>
        /// Rewrites the named elements as yyyy-MM-dd, so a full date-time value from GetXml keeps
        /// only its date. TryParse uses the current culture, and values it cannot parse are left
        /// unchanged.
        /// </summary>
        private void FixDates(XDocument document, List<string> nodeNames)
        {
            foreach (var nodeName in nodeNames)
            {
                foreach (XElement s in document.Descendants().Where(s => s.Name.LocalName == nodeName).ToArray())
                {
                    DateTime date;
                    if (DateTime.TryParse(s.Value, out date))
                    {
                        s.Value = date.ToString("yyyy-MM-dd");
                    }
                }
            }
        }

        /// <summary>
        /// Every dash is removed before checking, then exactly 12 characters, all digits, are
        /// required.
        /// </summary>
        private bool ValidateSsn(string ssn)
        {
            ssn = ssn.Replace("-", string.Empty);
            return ssn.Length == 12 && this.IsNumeric(ssn);
        }

        /// <summary>
        /// Same rule as ValidateSsn but with 10 digits.
        /// </summary>
        private bool ValidatePreAssessmentSerialNumber(string preAssessmentSetialNumber)
        {
            preAssessmentSetialNumber = preAssessmentSetialNumber.Replace("-", string.Empty);
            return preAssessmentSetialNumber.Length == 10 && this.IsNumeric(preAssessmentSetialNumber);
        }

        private bool IsNumeric(string inString)
        {
            // An empty string passes, since All holds for an empty sequence; callers also check
            // the length.
            return inString.All(char.IsDigit);
        }

        /// <summary>
        /// Inserts a dash after the fourth character of a 10-character value without one, e.g.
        /// "1234567890" becomes "1234-567890". Values of any other length are returned unchanged.
        /// </summary>
        private string FormatPreAssesmentSerialNumber(string preAssessmentSerialNumber)
        {
            if (preAssessmentSerialNumber.Length == 10 && preAssessmentSerialNumber.Substring(4, 1) != "-")
            {
                return preAssessmentSerialNumber.Insert(4, "-");
            }
            return preAssessmentSerialNumber;
        }

        private string CorrectInvoiceFileNumber(string invoiceFileNo)
        {
            // Keeps the rightmost 14 characters, e.g. a 16-character number loses its first 2.
            return invoiceFileNo.Length > 14 ? invoiceFileNo.Substring(invoiceFileNo.Length - 14) : invoiceFileNo;
        }

        /// <summary>
        /// Collects the CustomerNo of every item with the code in recorded order, so a customer
        /// with several failing invoices is listed more than once.
        /// </summary>
        private List<string> SelectedPatients(ErrorCode errorCode)
        {
            List<string> customerNoList = new List<string>();
            foreach (ErrorItem errorItem in _errorItems)
            {
                if (errorItem.ErrorCode == errorCode)
                {
                    customerNoList.Add(errorItem.CustomerNo);
                }
            }
            return customerNoList;
        }

        /// <summary>
        /// Uses the "Employee" table of the returned DataSet and takes the first row's
        /// DisplayedName. A missing table or no rows makes the input number itself the result.
        /// </summary>
        private string GetHealthCareProvidersNameBySsn(string ssn)
        {
            DataTable employees = EmployeeManagement.GetEmployeeBySSN(ssn).Tables["Employee"];
            if (employees == null || employees.Rows.Count == 0)
            {
                return ssn;
            }
            return employees.Rows[0]["DisplayedName"].ToString();
        }

        /// <summary>
        /// If Invoice has a special condition that begins with S - return type = Patient
        /// If Invoice has a special condition that begins with N or F - return type = County
        /// Else return None
        /// </summary>
        /// <param name="drInvoice"></param>
        /// <returns></returns>
        private PatxType GetPatxType(DataRow drInvoice)
        {
            string specialCondition = SymfoniSeSpecialConditions.ParseSpecialCondition(OpusConvertDBNull.NullToString(drInvoice["SpecialCondition"]));
            if (String.IsNullOrEmpty(specialCondition))
            {
                return PatxType.None;
            }

            switch (specialCondition.Substring(0, 1))
            {
                case "S":
                    return PatxType.Patient;
                case "N":
                case "F":
                    return PatxType.County;
                default:
                    return PatxType.None;
            }
        }
    }
}
