/*
 * Builds an invoice batch XML document with the Chilkat Xml API, uploads it to a remote claims web
 * service through WCF, records a successful upload in the database, and downloads remit files
 * back. An upload runs in this order: UploadToCredicare loads settings (URL, credentials,
 * ExternalSourceID) into fields, and CreateInvoiceXml stores the batch GUID in a field.
 * CreateInvoiceXml then builds the header, case list and checksums in separate Xml fields and
 * joins them in CreatePayLoad. UploadClaims sends the result, and ParseReturnMsg reads the reply.
 * The Xml fields act as moving cursors: NewChild steps down and GetParent2 steps back up, so each
 * builder must leave its field on the node the next step expects. Scheduled export walks
 * businesses and enterprises, exports new invoices through a facade, can raise
 * CreditFeesForCredicare for reminder fees, and then uploads unsent batches whose invoices all
 * fall on or after the export date.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Windows.Forms;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Net.Security;
using System.Net;
using System.ServiceModel;
using Chilkat;
using OPUS.BusinessLogic.CredicareWebService;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class CredicareController
    {
        /// <summary>
        /// Root InvoiceInfo element of the outgoing document; CreateInvoiceXml replaces it on each
        /// call and CreatePayLoad fills it, so it holds only the latest batch.
        /// </summary>
        private Xml xmlPayLoad;
        /// <summary>
        /// HeaderInfo element. Like the other Xml fields it is used as a cursor: x =
        /// x.NewChild(...) moves the reference onto the new child, and GetParent2 moves that same
        /// reference back to the parent, so whatever node the field points to when CreatePayLoad
        /// runs is the node that gets attached.
        /// </summary>
        private Xml xmlHeaderInfo;
        /// <summary>
        /// CaseList root built by AddCasesToCaseList and its helpers. Each NewChild that opens a
        /// container needs exactly one matching GetParent2, otherwise the field ends on an inner
        /// node and CreatePayLoad attaches that node instead of the whole list.
        /// </summary>
        private Xml xmlCaseList;
        /// <summary>
        /// Points at the Checksums element after CreateHeaderInfoChecksum; CreatePayLoad nests it
        /// inside HeaderInfo.
        /// </summary>
        private Xml xmlChecksums;
        private string ExportedInvoiceBatchGUID;

        /// <summary>
        /// Raised by CreditReminderFee with a journal ID; the crediting itself is done by
        /// subscribers, and with none attached this class credits nothing.
        /// </summary>
        public event System.EventHandler<CreditFeesForCredicareEventArgs> CreditFeesForCredicare;

        /// <summary>
        /// Set by the public entry points from their businessID argument just before the settings
        /// lookup.
        /// </summary>
        private int BusinessID;
        /// <summary>
        /// Filled from the settings row in CheckCredicareSettings; UploadToCredicare passes it as
        /// the PID written into the header and every case.
        /// </summary>
        private int ExternalSourceID;
        /// <summary>
        /// User name and password for the service, read together with URL by CheckCredicareSettings
        /// and passed to each web service call.
        /// </summary>
        private string Username;
        private string Password;
        /// <summary>
        /// Endpoint address from the settings row. The web service methods need it set before they
        /// run, because new Uri throws ArgumentNullException on null and that happens before their
        /// try blocks.
        /// </summary>
        private string URL;
        /// <summary>
        /// Running total of the journal FkHon sums over all invoices of the batch; CreateInvoiceXml
        /// resets it to 0 before the cases are built, and AddCasesToCaseList adds to it per invoice
        /// and tests its sign when choosing the allowance item text.
        /// </summary>
        private double TKSum;

        private static string _thumbprint = string.Empty;
        
        /// <summary>
        /// Initializes a new instance of the <see cref="CredicareController"/> class.
        /// </summary>
        public CredicareController()
        {}

        /// <summary>
        /// Assembles the final tree. It declares the XML Schema and schema-instance namespaces on
        /// InvoiceInfo, places Checksums inside HeaderInfo, then adds HeaderInfo and CaseList as
        /// children of InvoiceInfo. It expects xmlPayLoad and xmlHeaderInfo to exist;
        /// CreateInvoiceXml calls it last.
        /// </summary>
        private void CreatePayLoad()
        {
            //Payload
            xmlPayLoad.Tag = "InvoiceInfo";
            xmlPayLoad.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema");
            xmlPayLoad.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance");

            // Checksums go under HeaderInfo, not directly under InvoiceInfo.
            if ((xmlChecksums != null))
            { xmlHeaderInfo.AddChildTree(xmlChecksums); }
            xmlPayLoad.AddChildTree(xmlHeaderInfo);

            // The case list is added after the header, so the payload children appear as
            // HeaderInfo, then CaseList.
            if ((xmlCaseList != null))
            { xmlPayLoad.AddChildTree(xmlCaseList); }
        }

        /// <summary>
        /// Builds a fresh HeaderInfo with one leaf per non-null argument, in the order PID,
        /// FileType, FileCreator, MessageID, ClientCulture. A null argument omits its element,
        /// while an empty string still writes an empty one. Each NewChild/GetParent2 pair leaves
        /// the field back on HeaderInfo.
        /// </summary>
        private void CreateHeaderInfo(string PID, string FileType, string FileCreator, string MessageID, string ClientCulture)
        {
            //Headerinfo
            xmlHeaderInfo = new Xml();
            xmlHeaderInfo.Tag = "HeaderInfo";

            if (PID != null)
            {
                // NewChild returns the new leaf, so the field briefly points at PID; GetParent2
                // moves the same reference back to HeaderInfo for the next leaf.
                xmlHeaderInfo = xmlHeaderInfo.NewChild("PID", PID);
                xmlHeaderInfo.GetParent2();
            }

            if (FileType != null)
            {
                xmlHeaderInfo = xmlHeaderInfo.NewChild("FileType", FileType);
                xmlHeaderInfo.GetParent2();
            }

            if (FileCreator != null)
            {
                xmlHeaderInfo = xmlHeaderInfo.NewChild("FileCreator", FileCreator);
                xmlHeaderInfo.GetParent2();
            }

            if (MessageID != null)
            {
                xmlHeaderInfo = xmlHeaderInfo.NewChild("MessageID", MessageID);
                xmlHeaderInfo.GetParent2();
            }

            if (ClientCulture != null)
            {
                xmlHeaderInfo = xmlHeaderInfo.NewChild("ClientCulture", ClientCulture);
                xmlHeaderInfo.GetParent2();
            }
        }

        /// <summary>
        /// Creates a Checksums element holding only the non-null counts and total; when all three
        /// are null, no Checksums element is created and the field stays the bare new Xml.
        /// CreateInvoiceXml passes ToString and CleanAmount results, which are never null, so from
        /// there all three leaves are written.
        /// </summary>
        private void CreateHeaderInfoChecksum(string NumberOfInvoices, string NumberOfCustomers, string TotalMainAmount)
        {
            xmlChecksums = new Xml();

            if (((NumberOfInvoices != null)) | ((NumberOfCustomers != null)) | ((TotalMainAmount != null)))
            {
                // The field now points at Checksums and returns there after each leaf, so
                // Checksums is the node CreatePayLoad later attaches.
                xmlChecksums = xmlChecksums.NewChild("Checksums", "");
                if (NumberOfInvoices != null)
                {
                    xmlChecksums = xmlChecksums.NewChild("NumberOfInvoices", NumberOfInvoices);
                    xmlChecksums.GetParent2();
                }

                if (NumberOfCustomers != null)
                {
                    xmlChecksums = xmlChecksums.NewChild("NumberOfCustomers", NumberOfCustomers);
                    xmlChecksums.GetParent2();
                }

                if (TotalMainAmount != null)
                {
                    xmlChecksums = xmlChecksums.NewChild("TotalMainAmount", TotalMainAmount);
                    xmlChecksums.GetParent2();
                }
            }
        }

        /// <summary>
        /// Builds one Case per exported invoice of the batch in ExportedInvoiceBatchGUID. A Case
        /// holds PID and CID leaves, a CustomerList, and a TransactionList with one Transaction. It
        /// then holds a PrintingInfo element and an IItemList with the journal lines plus an
        /// optional allowance or part-payment line. The cursor returns to the CaseList root after
        /// each case, and TKSum grows by each invoice's journal sum. directExport only changes the
        /// TStatus value.
        /// </summary>
        private void AddCasesToCaseList(string PID, bool directExport)
        {
            DataSet dt = null;
            DataSet journalDT = null;

            // xmlCaseList is recreated on every call, so each payload holds only the current
            // batch's cases.
            xmlCaseList = null;
            if ((xmlCaseList == null))
            {
                xmlCaseList = new Chilkat.Xml();
            }
            xmlCaseList.Tag = "CaseList";

            // NB MainActor and its customerActor may have been marked as deleted, but still must be processed!!!!
            string query = @"SELECT ExportedInvoicesGUID , 
       ExportedInvoiceBatch_GUID , 
       Betaling_ID , 
       BusinessActor_ID , 
       InvoiceNumber , 
       InvoiceOCR , 
       InvoiceOCR , 
       InvoiceDate , 
       InvoiceOrgAmount , 
       InvoiceRemainingAmount , 
       InvoiceDueDate , 
       InvoicePayedDate , 
       InvoiceReminderDate , 
       Sender , 
       CostCenter , 
       BusinessOCR , 
       CustomerSSN , 
       CustomerPersonalNumber , 
       CASE Cust.ActorType
       WHEN 1 THEN Cust.FirstName
           ELSE Cust.CompanyName
       END AS CustomerFirstName , 
       CASE Cust.ActorType
       WHEN 1 THEN Cust.LastName
           ELSE ISNULL( Cust.FirstName , '' ) + ' ' + ISNULL( Cust.LastName , '' )
       END AS CustomerlastName , 
       CustomerAddress , 
       CustomerAddress2 , 
       CustomerPostalCode , 
       CustomerCity , 
       CustomerPhoneHome , 
       CustomerPhoneMobile , 
       CustomerFax , 
       GuardianSSN , 
       GuardianFirstName , 
       GuardianLastName , 
       GuardianAddress , 
       GuardianAddress2 , 
       GuardianPostalCode , 
       GuardianCity , 
       GuardianPhoneHome , 
       GuardianPhoneMobile , 
       StatusBeforeExport , 
       PID AS CustomerActor_ID , 
       Betaling.NoX , 
       Betaling.PL , 
       Betaling.No AS InvoiceNo, Betaling.NoX AS PartInvoiceNo , 
       Cust.BirthDate, Cust.OrgNo, CustomerActor.CustomerNo 
FROM   CustomerActor INNER JOIN
       MainActor AS Cust ON CustomerActor.ActorID = Cust.ActorID RIGHT OUTER JOIN
ExportedInvoices INNER JOIN
Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ON Cust.ActorID = Betaling.PID
WHERE ExportedInvoiceBatch_GUID = @Guid";

            // The invoice query joins customer data through a RIGHT OUTER JOIN onto
            // ExportedInvoices and Betaling, so every exported invoice of the batch gives a row,
            // with null customer columns when no customer row matches. For ActorType 1 the name
            // columns are first and last name; otherwise CustomerFirstName carries the company
            // name and CustomerlastName the joined first and last names.
            List<SqlParameter> parameter = new List<SqlParameter>();
            // A null batch GUID is sent as an empty string rather than as DBNull.
            parameter.Add(new SqlParameter("@Guid", ExportedInvoiceBatchGUID ?? ""));

            dt = new DataSet();
            dt = DA.DatabaseFactory.ExecuteDataSet(query, null, parameter, null, 30, CommandType.Text);            
            
            // With no rows the CaseList element stays empty but is still attached to the payload
            // by CreatePayLoad.
            if (dt.Tables[0].Rows.Count != 0)
            {
                DataRow r = null;

                foreach (DataRow currentR in dt.Tables[0].Rows)
                {
                    r = currentR;

                    // Opens Case; the cursor stays on or below it until the final GetParent2 of
                    // the loop body returns to CaseList.
                    xmlCaseList = xmlCaseList.NewChild("Case", "");

                    //case header 
                    xmlCaseList = xmlCaseList.NewChild("PID", PID);
                    xmlCaseList.GetParent2();

                    // CID comes from the query's PID column, aliased CustomerActor_ID; the same
                    // value is repeated in every PID/CID pair of this case.
                    xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
                    xmlCaseList.GetParent2();

                    //customer list
                    xmlCaseList = xmlCaseList.NewChild("CustomerList", "");
                    // AddCustomerHeader opens a Customer element and leaves the cursor inside it;
                    // the next detail call fills that element and its trailing GetParent2 closes
                    // it.
                    AddCustomerHeader(PID, r, "Customer");

                    //add guardian details if present
                    if (!string.IsNullOrWhiteSpace(r["GuardianLastName"].ToString()))
                    {
                        // With a guardian, the first Customer element (CType Customer) receives
                        // the guardian's names, SSN, phones and address. A second Customer element
                        // with CType Parent is then opened and receives the patient details added
                        // below. Without a guardian, the single Customer element gets the patient
                        // details.
                        AddGuardianDetails(PID, r);
                        AddCustomerHeader(PID, r, "Parent");
                    }

                    //add customer/patient details
                    AddPatientOrBusinessDetails(PID, r);

                    //close customerlist
                    xmlCaseList.GetParent2();

                    //transactionlist
                    xmlCaseList = xmlCaseList.NewChild("TransactionList", "");

                    // create transaction header
                    xmlCaseList = xmlCaseList.NewChild("Transaction", "");

                    // createHeaderInfo
                    xmlCaseList = xmlCaseList.NewChild("PID", PID);
                    xmlCaseList.GetParent2();

                    xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
                    xmlCaseList.GetParent2();

                    //transactiontype for invoices
                    xmlCaseList = xmlCaseList.NewChild("TType", "1");
                    xmlCaseList.GetParent2();

                    //addTransactionHeader
                    int partNumber = 0;
                    // DBNull renders as an empty string, so a null part number falls to the plain
                    // invoice number. A part number above zero gives prefix, InvoiceNo and part
                    // joined by hyphens: InvoiceNo 1234 with NoX 2 gives B-1234-2, or BP-1234-2
                    // when PL is true. Zero or below gives just 1234. partNumber is kept for the
                    // item list later.
                    if (r["PartInvoiceNo"].ToString() != "")
                    {
                        // Unboxing with (short) and (bool) requires NoX to hold a smallint and PL
                        // a bit value; any other stored type throws InvalidCastException.
                        if ((short)r["PartInvoiceNo"] > 0)
                        {
                            partNumber = (short)r["PartInvoiceNo"];
                            string prefix = "B-";
                            if ((bool)r["PL"])
                            {
                                prefix = "BP-";
                            }

                            xmlCaseList = xmlCaseList.NewChild("TNumber", prefix + r["InvoiceNo"].ToString() + "-" + r["PartInvoiceNo"].ToString());
                            xmlCaseList.GetParent2();
                        }
                        else
                        {
                            partNumber = 0;
                            xmlCaseList = xmlCaseList.NewChild("TNumber", r["InvoiceNo"].ToString());
                            xmlCaseList.GetParent2();
                        }
                    }
                    else
                    {
                        partNumber = 0;
                        xmlCaseList = xmlCaseList.NewChild("TNumber", r["InvoiceNo"].ToString());
                        xmlCaseList.GetParent2();
                    }

                    DateTime InvoiceDate = (DateTime)r["InvoiceDate"];
                    // EDIDato writes the date as year, month and day joined by hyphens.
                    xmlCaseList = xmlCaseList.NewChild("TDate", EDIDato((DateTime)r["InvoiceDate"]));
                    xmlCaseList.GetParent2();

                    DateTime InvoiceDueDate = (DateTime)r["InvoiceDueDate"];
                    xmlCaseList = xmlCaseList.NewChild("TDueDate", EDIDato((DateTime)r["InvoiceDueDate"]));
                    xmlCaseList.GetParent2();

                    // The transaction amount is the remaining amount, not InvoiceOrgAmount, passed
                    // through CleanAmount so the decimal separator is a dot.
                    xmlCaseList = xmlCaseList.NewChild("TAmount", CleanAmount((double)r["InvoiceRemainingAmount"]));
                    xmlCaseList.GetParent2();

                    // TKid is written in every branch: the OCR text when the column has text,
                    // otherwise an empty element, which includes DBNull since it renders as an
                    // empty string.
                    if ((r["InvoiceOCR"].ToString() != null))
                    {
                        if ((r["InvoiceOCR"].ToString() != ""))
                        {
                            xmlCaseList = xmlCaseList.NewChild("TKid", (string)r["InvoiceOCR"]);
                            xmlCaseList.GetParent2();
                        }
                        else
                        {
                            xmlCaseList = xmlCaseList.NewChild("TKid", "");
                            xmlCaseList.GetParent2();
                        }
                    }
                    else
                    {
                        xmlCaseList = xmlCaseList.NewChild("TKid", "");
                        xmlCaseList.GetParent2();
                    }

                    // TStatus is omitted when StatusBeforeExport is blank or null. When present, a
                    // direct export replaces it with -1, the same value
                    // IsCredicareDirectExportEnabled requires in ExportInvoiceStatus; otherwise
                    // the stored status is sent unchanged.
                    if (!string.IsNullOrWhiteSpace(r["StatusBeforeExport"].ToString()))
                    {
                        var statusBeforeExport = r["StatusBeforeExport"].ToString();

                        if (directExport)
                        { statusBeforeExport = "-1"; }
                        xmlCaseList = xmlCaseList.NewChild("TStatus", statusBeforeExport);
                        xmlCaseList.GetParent2();
                    }

                    //end transactionheader
                    xmlCaseList.GetParent2();
                    // Together with the call above, closes Transaction and then TransactionList,
                    // putting the cursor back on Case.
                    xmlCaseList.GetParent2();

                    //Printingheader
                    xmlCaseList = xmlCaseList.NewChild("PrintingInfo", "");

                    //createHeaderInfo
                    xmlCaseList = xmlCaseList.NewChild("PID", PID);
                    xmlCaseList.GetParent2();

                    xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
                    xmlCaseList.GetParent2();

                    xmlCaseList = xmlCaseList.NewChild("IOrderNumber", r["InvoiceNo"].ToString());
                    xmlCaseList.GetParent2();

                    // Closes PrintingInfo, so the IItemList opened next is a sibling of
                    // PrintingInfo under Case, not a child of it. The last two GetParent2 calls of
                    // the loop close IItemList and then Case, returning the cursor to CaseList for
                    // the next row.
                    xmlCaseList.GetParent2();

                    //create itemheader
                    xmlCaseList = xmlCaseList.NewChild("IItemList", "");

                    //find invoise id
                    int betalingId = (int)r["Betaling_ID"];

                    // Sum of FkHon over every Journal row of the invoice, code 22000 included; it
                    // feeds the negated allowance item and the batch-wide TKSum.
                    double disabilityAllowance = 0;

                    string selectQuery = "SELECT SUM(FkHon) AS TKSum FROM Journal WHERE (FaktID = " + betalingId.ToString() + ")";
                    DataSet diabilityDataSet = DA.DatabaseFactory.ExecuteDataSet(selectQuery, null, null, null, 30, CommandType.Text);
                    // SUM without GROUP BY returns one row even when no journal rows match, but
                    // its value is then NULL, which leaves disabilityAllowance at 0 and TKSum
                    // unchanged.
                    if (diabilityDataSet.Tables[0].Rows.Count != 0)
                    {
                        if (!diabilityDataSet.Tables[0].Rows[0].IsNull("TKSum"))
                        {
                            disabilityAllowance = ((double)diabilityDataSet.Tables[0].Rows[0]["TKSum"]);
                            // Example: invoices with sums 300 and then -100 leave TKSum at 300 and
                            // then 200.
                            TKSum = TKSum + disabilityAllowance;
                        }
                        else
                        {
                            disabilityAllowance = 0;
                        }
                    }

                    // Item lines exclude journal code 22000, while the allowance sum above does
                    // not filter by code.
                    string query2 = "SELECT Journal.* From Journal Where FaktID = " + r["Betaling_ID"]?.ToString() + " AND Kode NOT IN(22000)";
                    journalDT = new DataSet();
                    journalDT = DA.DatabaseFactory.ExecuteDataSet(query2, null, null, null, 30, CommandType.Text);

                    // When the invoice has no item lines, the allowance item is skipped even if
                    // its sum is non-zero. A part-payment line is written instead if partNumber is
                    // set; with neither, IItemList stays empty.
                    if (journalDT.Tables[0].Rows.Count != 0)
                    {
                        DataRow jr = null;
                        int noOfItems = 0;

                        foreach (DataRow currentJr in journalDT.Tables[0].Rows)
                        {
                            jr = currentJr;

                            // Each journal row becomes one IItem with ICredRef (the row's FaktID),
                            // an optional IProductNo, IText, count, unit price and line amount.
                            xmlCaseList = xmlCaseList.NewChild("IItem", "");

                            //createHeaderInfo
                            xmlCaseList = xmlCaseList.NewChild("ICredRef", jr["FaktID"].ToString());
                            xmlCaseList.GetParent2();

                            //Item kode
                            if (!(Convert.IsDBNull(jr["PriceCode"])))
                            {
                                // The string cast runs only after the DBNull check, so a null
                                // PriceCode omits IProductNo.
                                xmlCaseList = xmlCaseList.NewChild("IProductNo", (string)jr["PriceCode"]);
                                xmlCaseList.GetParent2();
                            }

                            //item text
                            if (!(Convert.IsDBNull(jr["UtskTekst"])))
                            {
                                // UtskTekst is preferred. Tekst is the fallback, and this cast
                                // expects it to hold a string whenever UtskTekst is null.
                                xmlCaseList = xmlCaseList.NewChild("IText", (string)jr["UtskTekst"]);
                                xmlCaseList.GetParent2();
                            }
                            else
                            {
                                xmlCaseList = xmlCaseList.NewChild("IText", (string)jr["Tekst"]);
                                xmlCaseList.GetParent2();
                            }

                            //No of items header
                            noOfItems = 0;
                            // The count comes from CodeX only for codes RateUsesNoOf accepts and
                            // only when CodeX is above 1; every other case ends as 1. Example:
                            // code 24100 with CodeX 3 gives 3, while the same CodeX under an
                            // unlisted code gives 1.
                            if (RateUsesNoOf((short)jr["Kode"]))
                            {
                                if (!(Convert.IsDBNull(jr["CodeX"])))
                                {
                                    if (((short)jr["CodeX"]) > 1)
                                    {
                                        noOfItems = (short)jr["CodeX"];
                                    }
                                    else
                                    {
                                        noOfItems = 1;
                                    }
                                }
                            }

                            // Reached for unlisted codes or a null CodeX; a listed code with CodeX
                            // of 1 or less has already been set to 1 above.
                            if (noOfItems == 0)
                            {
                                noOfItems = 1;
                            }

                            //Pris
                            double fktHon = 0;
                            // A null Hon counts as 0, so price and amount both print as 0.
                            if (jr["Hon"] != DBNull.Value)
                            {
                                fktHon = (double)jr["Hon"];
                            }

                            xmlCaseList = xmlCaseList.NewChild("INumberOfItems", noOfItems.ToString());
                            xmlCaseList.GetParent2();

                            // unit cost
                            // do not use MVA in unit cost - even if MVA osv
                            if (noOfItems > 1)
                            {
                                // The unit price divides the line total by the count: Hon 900 with
                                // 3 items gives IItemPrice 300 and IAmount 900. The division is
                                // floating point, so a total not divisible by the count keeps a
                                // fractional part in the text.
                                xmlCaseList = xmlCaseList.NewChild("IItemPrice", CleanAmount((fktHon / noOfItems)));
                                xmlCaseList.GetParent2();
                            }
                            else
                            {
                                xmlCaseList = xmlCaseList.NewChild("IItemPrice", CleanAmount((fktHon)));
                                xmlCaseList.GetParent2();
                            }

                            // overall sum by item
                            xmlCaseList = xmlCaseList.NewChild("IAmount", CleanAmount((fktHon)));
                            xmlCaseList.GetParent2();

                            //close item
                            xmlCaseList.GetParent2();
                        }

                        // The allowance line is written with the sign flipped: a sum of 450
                        // appears as IItemPrice and IAmount -450, and a sum of -450 as 450.
                        if (disabilityAllowance != 0)
                        {
                            // Opens the allowance item with ICredRef set to the invoice ID. Its
                            // text is chosen from TKSum, the running batch total so far, not from
                            // this invoice's own sum. For example, after sums of 300 and then
                            // -100, the second invoice still gets the first text because TKSum is
                            // 200.
                            xmlCaseList = xmlCaseList.NewChild("IItem", "");

                            //createHeaderInfo
                            xmlCaseList = xmlCaseList.NewChild("ICredRef", betalingId.ToString());
                            xmlCaseList.GetParent2();

                            //item text
                            if (TKSum > 0)
                            {
                                // comming in
                                xmlCaseList = xmlCaseList.NewChild("IText", "Trygderefusjon");
                                xmlCaseList.GetParent2();
                            }
                            else
                            {
                                //Reversal
                                xmlCaseList = xmlCaseList.NewChild("IText", "Tilbakeføring av: Trygderefusjon");
                                xmlCaseList.GetParent2();
                            }

                            //No of items header
                            xmlCaseList = xmlCaseList.NewChild("INumberOfItems", "1");
                            xmlCaseList.GetParent2();

                            // do not use MVA in unit cost - even if MVA osv
                            xmlCaseList = xmlCaseList.NewChild("IItemPrice", CleanAmount((disabilityAllowance * -1)));
                            xmlCaseList.GetParent2();

                            // overall sum by item
                            xmlCaseList = xmlCaseList.NewChild("IAmount", CleanAmount((disabilityAllowance * -1)));
                            xmlCaseList.GetParent2();

                            //close item
                            xmlCaseList.GetParent2();
                        }
                    }
                    else if (partNumber != 0)
                    {
                        // A part-payment invoice without item lines gets one generated item: a
                        // fixed text followed by the part number, count 1, and the remaining
                        // amount as both unit price and total.
                        xmlCaseList = xmlCaseList.NewChild("IItem", "");

                        //createHeaderInfo
                        xmlCaseList = xmlCaseList.NewChild("ICredRef", betalingId.ToString());
                        xmlCaseList.GetParent2();

                        //item text
                        xmlCaseList = xmlCaseList.NewChild("IText", "Tannbehandling termin " + partNumber.ToString());
                        xmlCaseList.GetParent2();

                        //No of items header
                        xmlCaseList = xmlCaseList.NewChild("INumberOfItems", "1");
                        xmlCaseList.GetParent2();

                        // do not use MVA in unit cost - even if MVA osv
                        xmlCaseList = xmlCaseList.NewChild("IItemPrice", CleanAmount((double)r["InvoiceRemainingAmount"]));
                        xmlCaseList.GetParent2();

                        // overall sum by item
                        xmlCaseList = xmlCaseList.NewChild("IAmount", CleanAmount((double)r["InvoiceRemainingAmount"]));
                        xmlCaseList.GetParent2();

                        //close item
                        xmlCaseList.GetParent2();
                    }

                    //end itemheader
                    xmlCaseList.GetParent2();

                    //end printingheader
                    xmlCaseList.GetParent2();
                }
            }
        }

        /// <summary>
        /// Opens a Customer element with PID, CID and CType leaves and leaves the cursor on it; the
        /// caller's next AddGuardianDetails or AddPatientOrBusinessDetails call adds the details
        /// and closes the element.
        /// </summary>
        private void AddCustomerHeader(string PID, DataRow r, string cType)
        {
            //create customerheader
            xmlCaseList = xmlCaseList.NewChild("Customer", "");

            //createHeaderInfo
            xmlCaseList = xmlCaseList.NewChild("PID", PID);
            xmlCaseList.GetParent2();

            xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
            xmlCaseList.GetParent2();

            xmlCaseList = xmlCaseList.NewChild("CType", cType);
            xmlCaseList.GetParent2();

        }

        /// <summary>
        /// Fills the currently open Customer element from the Guardian columns, then closes it.
        /// Names, SSN, phones and address lines are written only when non-blank, and the address
        /// casts run only after that check, so DBNull never reaches them. CDebtorType is P in every
        /// case.
        /// </summary>
        private void AddGuardianDetails(string PID, DataRow r)
        {
            //add parent details
            if (!string.IsNullOrWhiteSpace(r["GuardianLastName"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CLastName", r["GuardianLastName"].ToString());
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianFirstName"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CFirstName", r["GuardianFirstName"].ToString());
                xmlCaseList.GetParent2();
            }

            xmlCaseList = xmlCaseList.NewChild("CDebtorType", "P");
            xmlCaseList.GetParent2();

            if (!string.IsNullOrWhiteSpace(r["GuardianSSN"].ToString()))
            {
                // Hyphens are stripped from the SSN, so a value such as 12-34 is sent as 1234.
                xmlCaseList = xmlCaseList.NewChild("CSocialSecurityNo", r["GuardianSSN"].ToString().Replace("-", ""));
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianPhoneMobile"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CMobile", r["GuardianPhoneMobile"].ToString());
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianPhoneHome"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CHome", r["GuardianPhoneHome"].ToString());
                xmlCaseList.GetParent2();
            }

            //AddressList
            xmlCaseList = xmlCaseList.NewChild("AddressList", "");

            //Address
            xmlCaseList = xmlCaseList.NewChild("Address", "");

            //createHeaderInfo
            xmlCaseList = xmlCaseList.NewChild("PID", PID);
            xmlCaseList.GetParent2();

            // CID is the row's customer ID, the same as in the case header, even though this
            // address is the guardian's.
            xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
            xmlCaseList.GetParent2();

            if (!string.IsNullOrWhiteSpace(r["GuardianAddress"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CAdress1", (string)r["GuardianAddress"]);
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianAddress2"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CAdress2", (string)r["GuardianAddress2"]);
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianPostalCode"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CZIP", (string)r["GuardianPostalCode"]);
                xmlCaseList.GetParent2();
            }

            if (!string.IsNullOrWhiteSpace(r["GuardianCity"].ToString()))
            {
                xmlCaseList = xmlCaseList.NewChild("CCity", (string)r["GuardianCity"]);
                xmlCaseList.GetParent2();
            }

            // This and the next call close Address and AddressList.
            xmlCaseList.GetParent2();
            xmlCaseList.GetParent2();

            // Closes the Customer opened by AddCustomerHeader, putting the cursor back on
            // CustomerList.
            xmlCaseList.GetParent2();
        }

        /// <summary>
        /// Fills the open Customer element with patient or company data and closes it. CustomerNo
        /// drives the layout. Below zero, the first-name column (the company name for non-person
        /// actors) goes into CLastName and CFirstName is blank; at zero or above, last and first
        /// name are written, with blanks for nulls. Above zero the debtor type is P with birth date
        /// and personal number; at zero or below it is N with the organisation number.
        /// </summary>
        private void AddPatientOrBusinessDetails(string PID, DataRow r)
        {
            //add patientdetails
            //add company/userdetails               
            if ((r["CustomerNo"].ToString() != null))
            {
                // Example: CustomerNo -5 writes CustomerFirstName as CLastName and an empty
                // CFirstName, while 0 writes both names normally but is treated as a company
                // further down.
                if ((int)r["CustomerNo"] < 0)
                {
                    // customers with a negative number have the feedbackname in the fullname and blank lastname
                    if (!(Convert.IsDBNull(r["CustomerFirstName"])))
                    {
                        xmlCaseList = xmlCaseList.NewChild("CLastName", (string)r["CustomerFirstName"]);
                        xmlCaseList.GetParent2();
                    }

                    // blank firstname
                    xmlCaseList = xmlCaseList.NewChild("CFirstName", "");
                    xmlCaseList.GetParent2();
                }
                else
                {
                    // CustomerLastName resolves to the query's CustomerlastName alias, because
                    // DataRow lookup by column name falls back to a case-insensitive match.
                    if (!(Convert.IsDBNull(r["CustomerLastName"])))
                    {
                        xmlCaseList = xmlCaseList.NewChild("CLastName", (string)r["CustomerLastName"]);
                        xmlCaseList.GetParent2();
                    }
                    else
                    {
                        // blank lastname
                        xmlCaseList = xmlCaseList.NewChild("CLastName", "");
                        xmlCaseList.GetParent2();
                    }

                    if (!(Convert.IsDBNull(r["CustomerFirstName"])))
                    {
                        xmlCaseList = xmlCaseList.NewChild("CFirstName", (string)r["CustomerFirstName"]);
                        xmlCaseList.GetParent2();
                    }
                    else
                    {
                        // blank firstname
                        xmlCaseList = xmlCaseList.NewChild("CFirstName", "");
                        xmlCaseList.GetParent2();
                    }
                }
            }
            else
            {
                if (!(Convert.IsDBNull(r["CustomerLastName"])))
                {
                    xmlCaseList = xmlCaseList.NewChild("CLastName", (string)r["CustomerLastName"]);
                    xmlCaseList.GetParent2();
                }
                else
                {
                    // blank lastname
                    xmlCaseList = xmlCaseList.NewChild("CLastName", "");
                    xmlCaseList.GetParent2();
                }

                if (!(Convert.IsDBNull(r["CustomerFirstName"])))
                {
                    xmlCaseList = xmlCaseList.NewChild("CFirstName", (string)r["CustomerFirstName"]);
                    xmlCaseList.GetParent2();
                }
                else
                {
                    // blank firstname
                    xmlCaseList = xmlCaseList.NewChild("CFirstName", "");
                    xmlCaseList.GetParent2();
                }
            }


            if ((r["CustomerNo"].ToString() != null))
            {
                // Only a positive CustomerNo counts as a private customer here, so the name rule
                // above and this debtor rule split at different points.
                if ((int)r["CustomerNo"] > 0)
                {
                    //private customer
                    xmlCaseList = xmlCaseList.NewChild("CDebtorType", "P");
                    xmlCaseList.GetParent2();

                    if (!(Convert.IsDBNull(r["BirthDate"])))
                    {
                        xmlCaseList = xmlCaseList.NewChild("CBirthdate", EDIDato((DateTime)r["BirthDate"]));
                        xmlCaseList.GetParent2();
                    }

                    if (!string.IsNullOrWhiteSpace(r["CustomerPersonalNumber"].ToString()))
                    {
                        // Hyphens are stripped from the personal number before it is written.
                        xmlCaseList = xmlCaseList.NewChild("CSocialSecurityNo", r["CustomerPersonalNumber"].ToString().Replace("-", ""));
                        xmlCaseList.GetParent2();
                    }
                }
                else
                {
                    //company
                    xmlCaseList = xmlCaseList.NewChild("CDebtorType", "N");
                    xmlCaseList.GetParent2();

                    if (!string.IsNullOrWhiteSpace(r["OrgNo"].ToString()))
                    {
                        xmlCaseList = xmlCaseList.NewChild("COrganisation", r["OrgNo"].ToString());
                        xmlCaseList.GetParent2();
                    }
                }
            }
            else
            {
                //private customer
                xmlCaseList = xmlCaseList.NewChild("CDebtorType", "P");
                xmlCaseList.GetParent2();

                if (!(Convert.IsDBNull(r["BirthDate"])))
                {
                    xmlCaseList = xmlCaseList.NewChild("CBirthdate", EDIDato((DateTime)r["BirthDate"]));
                    xmlCaseList.GetParent2();
                }

                if (!string.IsNullOrWhiteSpace(r["CustomerPersonalNumber"].ToString()))
                {
                    xmlCaseList = xmlCaseList.NewChild("CSocialSecurityNo", r["CustomerPersonalNumber"].ToString().Replace("-", ""));
                    xmlCaseList.GetParent2();
                }
            }

            if (!string.IsNullOrWhiteSpace(r["CustomerPhoneMobile"].ToString()))
            { 
                xmlCaseList = xmlCaseList.NewChild("CMobile", r["CustomerPhoneMobile"].ToString());
                xmlCaseList.GetParent2();
            }

            //AddressList
            xmlCaseList = xmlCaseList.NewChild("AddressList", "");

            //Address
            xmlCaseList = xmlCaseList.NewChild("Address", "");

            //createHeaderInfo
            xmlCaseList = xmlCaseList.NewChild("PID", PID);
            xmlCaseList.GetParent2();

            xmlCaseList = xmlCaseList.NewChild("CID", r["CustomerActor_ID"].ToString());
            xmlCaseList.GetParent2();

            // Address fields are compared with the empty string, not tested for whitespace as in
            // AddGuardianDetails; DBNull renders as empty, so null columns are skipped before the
            // string cast.
            if ((r["CustomerAddress"].ToString() != ""))
            {
                xmlCaseList = xmlCaseList.NewChild("CAdress1", (string)r["CustomerAddress"]);
                xmlCaseList.GetParent2();
            }

            if ((r["CustomerAddress2"].ToString() != ""))
            {
                xmlCaseList = xmlCaseList.NewChild("CAdress2", (string)r["CustomerAddress2"]);
                xmlCaseList.GetParent2();
            }

            if ((r["CustomerPostalCode"].ToString() != ""))
            {
                xmlCaseList = xmlCaseList.NewChild("CZIP", (string)r["CustomerPostalCode"]);
                xmlCaseList.GetParent2();
            }

            if ((r["CustomerCity"].ToString() != ""))
            {
                xmlCaseList = xmlCaseList.NewChild("CCity", (string)r["CustomerCity"]);
                xmlCaseList.GetParent2();
            }

            // This and the next call close Address and AddressList.
            xmlCaseList.GetParent2();
            xmlCaseList.GetParent2();

            // Closes the Customer element, returning the cursor to CustomerList for the caller's
            // closing GetParent2.
            xmlCaseList.GetParent2();
        }

        /// <summary>
        /// Returns true for the thirteen listed journal codes, for which CodeX supplies an item
        /// count; any other code returns false and its item is counted as 1.
        /// </summary>
        private bool RateUsesNoOf(int lngKode)
        {
            bool result = false;

            switch (lngKode)
            {
                case 24100:
                case 25200:
                case 25500:
                case 29330:
                case 29350:
                case 29393:
                case 29394:
                case 29395:
                case 39396:
                    result = true;
                    break;
                case 24000:
                case 24200:
                case 24300:
                case 25000:
                    result = true;
                    break;
            }
            return result;
        }

        /// <summary>
        /// Formats a date as a four-digit year, two-digit month and two-digit day joined by
        /// hyphens; if formatting throws, an empty string is returned.
        /// </summary>
        private string EDIDato(DateTime _dato)
        {
            string result = "";

            try
            {
                string strDatoFormat = "yyyy-MM-dd";
                result = _dato.ToString(strDatoFormat);
            }
            catch (Exception)
            {
                result = "";
            }

            return result;
        }

        /// <summary>
        /// Formats with the current culture's default ToString and turns any comma into a dot, so
        /// in a comma-decimal culture 1234,5 becomes 1234.5, while dot cultures pass through
        /// unchanged. No rounding is applied.
        /// </summary>
        private string CleanAmount(double _amount)
        {
            StringBuilder sb = new StringBuilder(_amount.ToString());
            sb.Replace(",", ".");
            return sb.ToString();
        }

        /// <summary>
        /// Assigns a static ServicePointManager callback, so it applies to all later
        /// HttpWebRequest-based HTTPS connections in the application domain, not only to these
        /// clients.
        /// </summary>
        private void SetCertificatePolicy()
        {
            ServicePointManager.ServerCertificateValidationCallback = ValidateServerCertificate;
        }

        /// <summary>
        /// Accepts a server certificate only when sslPolicyErrors is None; a name mismatch, chain
        /// error or missing certificate rejects it.
        /// </summary>
        private bool ValidateServerCertificate(object sender, X509Certificate certification, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            return sslPolicyErrors == SslPolicyErrors.None;
        }

        private string App_Path()
        {
            return AppDomain.CurrentDomain.BaseDirectory;
        }

        private void WriteLog(string msg)
        {
        }


        /// <summary>
        /// Parses the service reply. The ErrorText of each Error under ErrorList is collected, each
        /// followed by a newline, and returned when anything was collected; otherwise the content
        /// of the FileStatus child is returned. Example: errors A and B give A, newline, B,
        /// newline. UploadToCredicare treats a result of 1 as success and shows anything else to
        /// the user.
        /// </summary>
        public string ParseReturnMsg(string _xml)
        {
            string msg = "";
            Xml XMLParse = null;
            Xml XMLSub = null;
            Xml XMLError = null;

            int intErrorCount = 0;
            int i = 0;

            XMLParse = new Xml();
            XMLParse.LoadXml(_xml);

            // GetChildWithTag with a plain tag looks at direct children of the root, so ErrorList
            // must sit directly under it.
            XMLSub = XMLParse.GetChildWithTag("ErrorList");

            if ((XMLSub != null))
            {
                intErrorCount = XMLSub.NumChildrenHavingTag("Error");

                for (i = 0; i <= intErrorCount - 1; i++)
                {
                    XMLError = XMLSub.GetNthChildWithTag("Error", i);
                    msg = msg + XMLError.GetChildContent("ErrorText") + Environment.NewLine;
                }
            }

            // An Error with an empty ErrorText still adds a newline, which makes msg non-empty and
            // takes precedence over FileStatus.
            if (!string.IsNullOrEmpty(msg))
            {
                return msg;
            }
            else
            {
                msg = XMLParse.GetChildContent("FileStatus").ToString();
                return msg;
            }
        }

        /// <summary>
        /// Builds the full payload for one batch, or shows a warning and returns null when the
        /// checksum query finds no rows for the GUID. Order matters: the GUID field is set before
        /// AddCasesToCaseList reads it, TKSum is zeroed before the cases add to it, and
        /// CreatePayLoad runs after the header, cases and checksums exist.
        /// </summary>
        private Xml CreateInvoiceXml(string exportedInvoiceBatchGUID, string PID, bool directExport)
        {
            DataSet dt = null;
            Xml xml = null;
            ExportedInvoiceBatchGUID = exportedInvoiceBatchGUID;
            xmlPayLoad = new Xml();

            // GROUP BY with HAVING on the GUID returns at most one row. COUNT(CustomerSSN) counts
            // non-null SSNs, so Customers is the number of invoices carrying an SSN, not of
            // distinct customers.
            string query = "SELECT COUNT(InvoiceNumber) AS Invoices, COUNT(CustomerSSN) AS Customers, SUM(InvoiceRemainingAmount) AS Amount " +
                            "FROM ExportedInvoices GROUP BY ExportedInvoiceBatch_GUID " +
                            "HAVING (ExportedInvoiceBatch_GUID = @Guid)";

            List<SqlParameter> parameter = new List<SqlParameter>();
            parameter.Add(new SqlParameter("@Guid", ExportedInvoiceBatchGUID ?? ""));

            dt = new DataSet();
            dt = DA.DatabaseFactory.ExecuteDataSet(query, null, parameter, null, 30, CommandType.Text);

            if (dt.Tables[0].Rows.Count != 0)
            {
                //create headerinfo(srs and invoice)
                CreateHeaderInfo(PID, "IP", "Rallavik", ExportedInvoiceBatchGUID, "en-US");

                // The header sends the batch GUID as MessageID with a fixed file type, creator and
                // en-US culture; TKSum is reset just before the case loop accumulates into it.
                TKSum = 0;
                AddCasesToCaseList(PID, directExport);

                DataRow r = null;

                // At most one row exists, so the checksums are built once; the amount goes through
                // CleanAmount like the other amounts.
                foreach (DataRow currentR in dt.Tables["Table"].Rows)
                {
                    r = currentR;

                    //create HeaderinfoChecksum
                    CreateHeaderInfoChecksum(r["Invoices"].ToString(), r["Customers"].ToString(), CleanAmount((double)r["Amount"]));
                }

                CreatePayLoad();
                xml = xmlPayLoad;
            }
            else
            {
                // MessageBox.Show is modal and waits for the user, also when this path is reached
                // from the scheduled export.
                MessageBox.Show("Ingen fakturaer å eksportere til Credicare", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                xml = null;
            }

            return xml;
        }

        public void SaveToFile(string _file)
        {
        }

        /// <summary>
        /// Asks for a target path with a save dialog and writes the given text there, overwriting
        /// an existing file. A cancelled dialog leaves FileName empty and nothing is written. Any
        /// exception while writing shows a failure message instead of propagating.
        /// </summary>
        public void SaveRemitfile(string _fileContent, string _fileName)
        {
            SaveFileDialog sf = new SaveFileDialog();

            try
            {
                sf.Filter = "Alle Filer|*.*";
                sf.ShowDialog();

                if (!string.IsNullOrEmpty(sf.FileName) & sf.FileName != null)
                {
                    // StreamWriter with a path writes UTF-8 without a byte order mark.
                    StreamWriter sw = new StreamWriter(sf.FileName);
                    sw.Write(_fileContent);
                    sw.Close();
                    MessageBox.Show("Nets/BBS fil lagret til: " + sf.FileName, "", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch
            { MessageBox.Show("Nets/BBS fil feilet", "", MessageBoxButtons.OK, MessageBoxIcon.Information); }
        }

        /// <summary>
        /// Uploads one batch. It loads settings for businessID, builds the payload, passes request
        /// and response to XMLSaveHelper, and on a FileStatus of 1 stamps the batch and its
        /// invoices as sent, sets PurreStatus 4 on their Betaling rows and returns true. Missing
        /// settings, a null payload or a service error text return false; error texts are shown in
        /// a message box. Exceptions are caught and also give false.
        /// </summary>
        public bool UploadToCredicare(string guid, int businessID, bool directExport)
        {
            bool status = false;
            BusinessID = businessID;
            if (!CheckCredicareSettings(BusinessID))
            { return status; }

            try
            {
                // The PID in the payload is ExternalSourceID from the settings row, not
                // businessID.
                Xml xml = CreateInvoiceXml(guid, ExternalSourceID.ToString(), directExport);
                if ((xml != null))
                {
                    string xmlString = xml.GetXml().ToString();
                    XMLSaveHelper.SaveXML("Convene", xmlString);
                
                    // UploadClaims returns null when the call fails; that null still goes to the
                    // save helper and the parser, and any exception they raise ends in the catch
                    // below with false.
                    string strReturnValue = UploadClaims(xmlString, null, Username, Password);
                    XMLSaveHelper.SaveXML("Convene_Response", strReturnValue);
                    string strXmlResult = ParseReturnMsg(strReturnValue);
                
                    // did we get an OK message back?
                    if (!string.IsNullOrEmpty(strXmlResult))
                    {
                        // Only the exact string 1 counts as success; any other FileStatus or
                        // collected error text is shown to the user.
                        if (strXmlResult == "1")
                        {
                            // Single quotes are doubled so the GUID can sit inside the SQL string
                            // literals below; a null GUID becomes an empty string.
                            string safeGuid = (guid ?? "").Replace("'", "''");

                            // The three updates run one after another in this order; if one
                            // throws, the catch below returns false and the later updates are not
                            // run.
                            string SQLUpdate = "UPDATE ExportedInvoiceBatch SET SentDate=GetDate() WHERE ExportedInvoiceBatchGUID = '" + safeGuid + "'";
                            DA.DatabaseFactory.ExecuteNonQuery(SQLUpdate);

                            SQLUpdate = "UPDATE ExportedInvoices SET ExportedDate = GetDate() WHERE ExportedInvoiceBatch_GUID = '" + safeGuid + "'";
                            DA.DatabaseFactory.ExecuteNonQuery(SQLUpdate);

                            SQLUpdate = "UPDATE Betaling SET PurreStatus = 4" + 
                                " WHERE ID IN (SELECT Betaling_ID FROM ExportedInvoices WHERE ExportedInvoiceBatch_GUID = '" + safeGuid + "')";
                            DA.DatabaseFactory.ExecuteNonQuery(SQLUpdate);

                            status = true;
                        }
                        else
                        {
                            MessageBox.Show(strXmlResult, "Credicare error", MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                    }
                }
            }
            catch
            {  }

            return status;
        }

        /// <summary>
        /// Sends the payload with a new WCF client on each call. It uses WSHttpBinding with
        /// transport security plus a user name and password message credential, an endpoint
        /// identity bound to a fixed DNS name, and 2,000,000 limits on received message size,
        /// buffer pool and string content. It returns the service receipt, or null when any
        /// exception occurs.
        /// </summary>
        private string UploadClaims(string usdfXML, InvoiceInfo invoiceInfo, string serviceUserName, string serviceUserPass)
        {
            string uploadReceipt = null;
            OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadReceipt = new OPUS.BusinessLogic.CredicareWebService.UploadReceipt();
            // URL must already be set by CheckCredicareSettings; with a null URL, new Uri throws
            // here, outside the try block.
            EndpointAddress endpointAddress = new EndpointAddress(new Uri(URL), EndpointIdentity.CreateDnsIdentity("portal.credicare.no"), new System.ServiceModel.Channels.AddressHeader[0]);
            
            WSHttpBinding binding = new WSHttpBinding();
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            // A reply over the size or string limits fails with a quota exception, which the catch
            // below turns into a null result.
            binding.MaxReceivedMessageSize = 2000000;
            binding.MaxBufferPoolSize = 2000000;
            binding.ReaderQuotas.MaxStringContentLength = 2000000;

            USDFServiceClient uploadClient = new USDFServiceClient(binding, endpointAddress);
            uploadClient.ClientCredentials.UserName.UserName = serviceUserName;
            uploadClient.ClientCredentials.UserName.Password = serviceUserPass;

            try
            {
                // Sets the global certificate callback right before the call, so it is in force
                // for this request.
                SetCertificatePolicy();
                uploadReceipt = uploadClient.UploadClaims(usdfXML);
            }
            catch (FaultException)
            {
                uploadClient.Abort();
            }
            catch (Exception)
            {
                // Abort tears the channel down without a graceful close; the Close in finally then
                // finds the client already closed.
                uploadClient.Abort();
            }
            finally
            {
                uploadClient.Close();
            }

            return uploadReceipt;
        }

        /// <summary>
        /// Same client setup and error handling as UploadClaims; returns the service's list of
        /// import receipt file names, or null when the call fails. URL must come from
        /// CheckCredicareSettings, while the credentials are passed as arguments.
        /// </summary>
        public string[] GetImportReceiptFileList(string serviceUserName, string serviceUserPass)
        {
            string[] iReceiptFileList = null;
            OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadReceipt = new OPUS.BusinessLogic.CredicareWebService.UploadReceipt();
            EndpointAddress endpointAddress = new EndpointAddress(new Uri(URL), EndpointIdentity.CreateDnsIdentity("portal.credicare.no"), new System.ServiceModel.Channels.AddressHeader[0]);
            
            WSHttpBinding binding = new WSHttpBinding();
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            binding.MaxReceivedMessageSize = 2000000;
            binding.MaxBufferPoolSize = 2000000;
            binding.ReaderQuotas.MaxStringContentLength = 2000000;

            USDFServiceClient uploadClient = new USDFServiceClient(binding, endpointAddress);
            uploadClient.ClientCredentials.UserName.UserName = serviceUserName;
            uploadClient.ClientCredentials.UserName.Password = serviceUserPass;

            try
            {
                SetCertificatePolicy();
                iReceiptFileList = uploadClient.GetImportReceiptFileList();
            }
            catch (FaultException)
            {
                uploadClient.Abort();
            }
            catch (Exception)
            {
                uploadClient.Abort();
            }
            finally
            {
                uploadClient.Close();
            }

            return iReceiptFileList;
        }

        /// <summary>
        /// Fetches one import receipt by name with the same client setup; returns null when the
        /// call fails.
        /// </summary>
        public string GetImportReceiptFileByName(string serviceFile, string serviceUserName, string serviceUserPass)
        {
            string importReceiptFile = null;
            OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadReceipt = new OPUS.BusinessLogic.CredicareWebService.UploadReceipt();
            EndpointAddress endpointAddress = new EndpointAddress(new Uri(URL), EndpointIdentity.CreateDnsIdentity("portal.credicare.no"), new System.ServiceModel.Channels.AddressHeader[0]);
            
            WSHttpBinding binding = new WSHttpBinding();
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            binding.MaxReceivedMessageSize = 2000000;
            binding.MaxBufferPoolSize = 2000000;
            binding.ReaderQuotas.MaxStringContentLength = 2000000;

            USDFServiceClient uploadClient = new USDFServiceClient(binding, endpointAddress);
            uploadClient.ClientCredentials.UserName.UserName = serviceUserName;
            uploadClient.ClientCredentials.UserName.Password = serviceUserPass;

            try
            {
                SetCertificatePolicy();
                importReceiptFile = uploadClient.GetImportReceiptFileByName(serviceFile);
            }
            catch (FaultException)
            {
                uploadClient.Abort();
            }
            catch (Exception)
            {
                uploadClient.Abort();
            }
            finally
            {
                uploadClient.Close();
            }

            return importReceiptFile;
        }

        /// <summary>
        /// Lists remit file names with the same client setup; DownloadRemitsFromCredicare treats a
        /// null result as failure.
        /// </summary>
        public string[] GetRemitFileList(string serviceUserName, string serviceUserPass)
        {
            string[] remitFileList = null;
            OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadReceipt = new OPUS.BusinessLogic.CredicareWebService.UploadReceipt();
            EndpointAddress endpointAddress = new EndpointAddress(new Uri(URL), EndpointIdentity.CreateDnsIdentity("portal.credicare.no"), new System.ServiceModel.Channels.AddressHeader[0]);
            
            WSHttpBinding binding = new WSHttpBinding();
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            binding.MaxReceivedMessageSize = 2000000;
            binding.MaxBufferPoolSize = 2000000;
            binding.ReaderQuotas.MaxStringContentLength = 2000000;
            
            USDFServiceClient uploadClient = new USDFServiceClient(binding, endpointAddress);
            uploadClient.ClientCredentials.UserName.UserName = serviceUserName;
            uploadClient.ClientCredentials.UserName.Password = serviceUserPass;
            
            try
            {
                SetCertificatePolicy();
                remitFileList = uploadClient.GetRemitFileList();
            }
            catch (FaultException)
            {
                uploadClient.Abort();
            }
            catch (Exception)
            {
                uploadClient.Abort();
            }
            finally
            {
                uploadClient.Close();
            }

            return remitFileList;
        }

        /// <summary>
        /// Returns one remit file's content as a string, or null on failure, which
        /// DownloadRemitsFromCredicare skips.
        /// </summary>
        public string GetRemitFileByName(string serviceFile, string serviceUserName, string serviceUserPass)
        {
            string remitFile = null;
            OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadReceipt = new OPUS.BusinessLogic.CredicareWebService.UploadReceipt();
            EndpointAddress endpointAddress = new EndpointAddress(new Uri(URL), EndpointIdentity.CreateDnsIdentity("portal.credicare.no"), new System.ServiceModel.Channels.AddressHeader[0]);
            
            WSHttpBinding binding = new WSHttpBinding();
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            binding.MaxReceivedMessageSize = 2000000;
            binding.MaxBufferPoolSize = 2000000;
            binding.ReaderQuotas.MaxStringContentLength = 2000000;

            USDFServiceClient uploadClient = new USDFServiceClient(binding, endpointAddress);
            uploadClient.ClientCredentials.UserName.UserName = serviceUserName;
            uploadClient.ClientCredentials.UserName.Password = serviceUserPass;

            try
            {
                SetCertificatePolicy();
                remitFile = uploadClient.GetRemitFileByName(serviceFile);
            }
            catch (FaultException)
            {
                uploadClient.Abort();
            }
            catch (Exception)
            {
                uploadClient.Abort();
            }
            finally
            {
                uploadClient.Close();
            }

            return remitFile;
        }

        /// <summary>
        /// Loads the settings row registered for businessID under a fixed service GUID into
        /// ExternalSourceID, Username, Password and URL, and returns true if at least one row
        /// exists. With several rows each pass overwrites the fields, so the last row wins. With
        /// none it shows a message box, returns false and leaves earlier field values as they were.
        /// </summary>
        private bool CheckCredicareSettings(int businessID)
        {
            bool status = false;

            DataSet srsDS = DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM RegExternalService WHERE ExternalService_GUID='712f6397-c247-48ea-9ac3-74e2dd4888e8' " +
                                                                                   "AND Business_ID=" + businessID.ToString(), null, null, null, 30, CommandType.Text);
            if (srsDS.Tables[0].Rows.Count != 0)
            {
                foreach (DataRow srsDR in srsDS.Tables[0].Rows)
                {
                    ExternalSourceID = (int)srsDR["ExternalSourceID"];
                    Username = (string)srsDR["UserName"];
                    Password = (string)srsDR["Password"];
                    URL = (string)srsDR["URL"];
                }

                status = true;
            }
            else
            {
                MessageBox.Show("Finner ingen innstillinger for Credicare", "Feil", MessageBoxButtons.OK);
            }

            return status;
        }

        /// <summary>
        /// Downloads each listed remit file into the user's temp folder and returns the full paths
        /// through remitFileNames, which is created first so callers get an empty list on an early
        /// return. Returns false only when settings are missing or the list call fails; empty
        /// downloads and names resolving outside the temp folder are skipped without changing the
        /// result.
        /// </summary>
        public bool DownloadRemitsFromCredicare(int businessID, out List<string> remitFileNames)
        {
            BusinessID = businessID;
            remitFileNames = new List<string>(); 
            
            if (!CheckCredicareSettings(BusinessID))
            { return false; }
            
            // A null list means the service call failed.
            string[] remitFileList = GetRemitFileList(Username, Password);
            if (remitFileList == null)
            { return false; }
            
            foreach (string file in remitFileList)
            {
                string iFileXML = GetRemitFileByName(file, Username, Password);
                if (!string.IsNullOrEmpty(iFileXML))
                {
                    // The combined path is fully resolved and compared with the temp folder
                    // prefix, so a name such as ..\x.xml, which resolves to the temp folder's
                    // parent, is skipped instead of written.
                    string tempPath = Path.GetFullPath(Path.GetTempPath());
                    string localFileName = Path.GetFullPath(tempPath + file);
                    if (!localFileName.StartsWith(tempPath, StringComparison.OrdinalIgnoreCase))
                    {
                        continue;
                    }
                    // A file of the same name already in the temp folder is overwritten.
                    using (StreamWriter w = new StreamWriter(localFileName))
                    {
                        w.Write(iFileXML);
                    }
                    remitFileNames.Add(localFileName);
                }
            }

            return true;
        }


        /// <summary>
        /// Lists unsent batches (SentDate null, FileFormat CREDICARE) containing at least one
        /// invoice dated on or after exportDate with Betaling.RID equal to rid, oldest ExportedDate
        /// first. Grouping includes BusinessActor_ID, so a batch with invoices from two actors
        /// gives two rows.
        /// </summary>
        private DataSet SelectBatchForExport(DateTime exportDate, int rid)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("SELECT ExportedInvoiceBatchGUID, ExportedDate, BusinessActor_ID FROM ExportedInvoiceBatch \n");
            sb.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID \n");
            sb.Append("RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID \n");
            sb.Append("WHERE SentDate IS NULL AND FileFormat = 'CREDICARE' AND InvoiceDate >= @ExportDate AND Betaling.RID = @RID \n");
            sb.Append("GROUP BY ExportedInvoiceBatchGUID, ExportedDate, BusinessActor_ID \n");
            sb.Append("ORDER BY ExportedInvoiceBatch.ExportedDate");

            List<SqlParameter> parameter = new List<SqlParameter>();
            parameter.Add(new SqlParameter("@ExportDate", exportDate));
            parameter.Add(new SqlParameter("@RID", rid));

            return DA.DatabaseFactory.ExecuteDataSet(sb.ToString(), null, parameter, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Returns true only when every invoice in the batch is dated on or after exportDate, by
        /// comparing two counts. Example: a batch of 5 with 4 qualifying gives 5 and 4 and returns
        /// false; a GUID with no invoices gives 0 and 0 and returns true.
        /// </summary>
        private bool CheckBatchInvoiceExportDate(DateTime exportDate, string guid)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("DECLARE @invoicesInBatch int \n");
            sb.Append("DECLARE @invoiceSelected int \n");
            sb.Append(" \n");
            sb.Append("SELECT @invoicesInBatch = count(*) FROM ExportedInvoiceBatch \n");
            sb.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID \n");
            sb.Append("WHERE ExportedInvoiceBatchGUID = @Guid \n");
            sb.Append(" \n");
            sb.Append("SELECT @invoiceSelected = count(*) FROM ExportedInvoiceBatch \n");
            sb.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID \n");
            sb.Append("WHERE ExportedInvoiceBatchGUID = @Guid AND InvoiceDate >= @ExportDate \n");
            sb.Append(" \n");
            sb.Append("IF (@invoicesInBatch = @invoiceSelected) \n");
            sb.Append("   SELECT 1 AS ToExport \n");
            sb.Append("ELSE \n");
            sb.Append("   SELECT 0 AS ToExport \n");

            List<SqlParameter> parameter = new List<SqlParameter>();
            parameter.Add(new SqlParameter("@ExportDate", exportDate));
            parameter.Add(new SqlParameter("@Guid", guid));

            // Both branches of the IF select one row, so Rows[0] exists for the cast.
            return (int)DA.DatabaseFactory.ExecuteDataSet(sb.ToString(), null, parameter, null, 30, CommandType.Text).Tables[0].Rows[0]["ToExport"] == 1;
        }

        /// <summary>
        /// Uploads each unsent batch for the license ID whose invoices all fall on or after
        /// exportDate, oldest first. It passes directExport false, so TStatus carries the stored
        /// status. The BusinessActor_ID of each batch row selects the settings used, and an
        /// exception in one batch is caught so the rest are still tried.
        /// </summary>
        private void AutoReExportBatch(int lbID, DateTime exportDate)
        {
            DataSet batchData = SelectBatchForExport(exportDate, lbID);

            if (batchData.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow dr in batchData.Tables[0].Rows)
                {
                    string guid = dr["ExportedInvoiceBatchGUID"].ToString();
                    int businessActorID = (int)dr["BusinessActor_ID"];

                    if (CheckBatchInvoiceExportDate(exportDate, guid))
                    {
                        try
                        {
                            UploadToCredicare(guid, businessActorID, false);
                        }
                        catch
                        { }
                    }
                }
            }
        }

        /// <summary>
        /// Reads ExportFileType from the business's own EconomySettingActor row when
        /// useBusinessSetting is true, otherwise from its enterprise's row found through
        /// Business.Enterprise_ID. Export counts as enabled only for the value 3. A missing row
        /// yields 0 through ISNULL, so the method returns false instead of failing on a null.
        /// </summary>
        public bool IsCredicareExportEnabled(int businessActorID, bool useBusinessSetting)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("DECLARE @EnterpriseID INT \n");
            sb.Append("DECLARE @ExportFileType INT \n");
            sb.Append("DECLARE @CredicareExportEnabled INT = 0 \n");
            sb.Append("\n");
            sb.Append("IF @UseBusinessSetting = 1 \n");
            sb.Append("    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) \n");
            sb.Append("ELSE \n");
            sb.Append("    BEGIN \n");
            sb.Append("        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) \n");
            sb.Append("        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) \n");
            sb.Append("    END \n");
            sb.Append("\n");
            sb.Append("IF @ExportFileType = 3 \n");
            sb.Append("    SET @CredicareExportEnabled = 1 \n");
            sb.Append("\n");
            sb.Append("SELECT @CredicareExportEnabled AS ExportEnabled \n");

            List<SqlParameter> parameter = new List<SqlParameter>();
            parameter.Add(new SqlParameter("@ActorID", businessActorID));
            parameter.Add(new SqlParameter("@UseBusinessSetting", useBusinessSetting));

            return (int)DA.DatabaseFactory.ExecuteDataSet(sb.ToString(), null, parameter, null, 30, CommandType.Text).Tables[0].Rows[0]["ExportEnabled"] != 0;
        }

        /// <summary>
        /// Same lookup as IsCredicareExportEnabled, but it also needs ExportInvoiceStatus of -1
        /// from the same row; both conditions must hold.
        /// </summary>
        public bool IsCredicareDirectExportEnabled(int businessActorID, bool useBusinessSetting)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("DECLARE @EnterpriseID INT ");
            sb.AppendLine("DECLARE @ExportFileType INT ");
            sb.AppendLine("DECLARE @ExportInvoiceStatus INT ");
            sb.AppendLine("DECLARE @CredicareExportEnabled INT = 0 ");
            sb.AppendLine();
            sb.AppendLine("IF @UseBusinessSetting = 1 ");
            sb.AppendLine("BEGIN ");
            sb.AppendLine("    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) ");
            sb.AppendLine("    SET @ExportInvoiceStatus = ISNULL((SELECT ExportInvoiceStatus FROM EconomySettingActor WHERE ActorID = @ActorID), 0) ");
            sb.AppendLine("END ");
            sb.AppendLine("ELSE ");
            sb.AppendLine("    BEGIN ");
            sb.AppendLine("        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) ");
            sb.AppendLine("        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) ");
            sb.AppendLine("        SET @ExportInvoiceStatus = ISNULL((SELECT ExportInvoiceStatus FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) ");
            sb.AppendLine("    END ");
            sb.AppendLine();
            sb.AppendLine("IF @ExportFileType = 3 AND @ExportInvoiceStatus = -1 ");
            sb.AppendLine("    SET @CredicareExportEnabled = 1 ");
            sb.AppendLine();
            sb.AppendLine("SELECT @CredicareExportEnabled AS ExportEnabled ");

            List<SqlParameter> parameter = new List<SqlParameter>();
            parameter.Add(new SqlParameter("@ActorID", businessActorID));
            parameter.Add(new SqlParameter("@UseBusinessSetting", useBusinessSetting));

            return (int)DA.DatabaseFactory.ExecuteDataSet(sb.ToString(), null, parameter, null, 30, CommandType.Text).Tables[0].Rows[0]["ExportEnabled"] != 0;
        }

        /// <summary>
        /// Scheduled entry point: runs business-level schedules first, then enterprise-level ones.
        /// An exception escaping AutoExportBusiness skips the enterprise pass, while failures
        /// inside a single business export are caught in CredicareExportBusiness and do not stop
        /// the loops.
        /// </summary>
        public void CredicareAutoExport(int userID)
        {
            try
            {
                AutoExportBusiness(userID);
                AutoExportEnterprise(userID);
            }
            catch (Exception ex)
            {
                WriteLog(ex.ToString());
            }
        }

        /// <summary>
        /// For each business with a scheduled export whose ExportFileType converts to CREDICARE,
        /// exports using that row's license ID, export date and fee rollback flag.
        /// </summary>
        private void AutoExportBusiness(int userID)
        {
            DataTable businessWithScheduledInvoiceExport = Facade.Economy.InvoiceExport.GetBusinessWithScheduledInvoiceExport();

            if (businessWithScheduledInvoiceExport.Rows.Count > 0)
            {
                foreach (DataRow dr in businessWithScheduledInvoiceExport.Rows)
                {
                    if ((ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), dr["ExportFileType"]) == ExportFormatEnum.CREDICARE)
                    {
                        int blID = (int)dr["BusinessLicenseID"];
                        DateTime exportInvoiceDate = (DateTime)dr["ExportInvoiceDate"];
                        bool rollbackFees = (bool)dr["RollbackFeesForCredicare"];

                        CredicareExportBusiness(blID, exportInvoiceDate, userID, rollbackFees);
                    }
                }
            }
        }

        /// <summary>
        /// For each enterprise schedule using CREDICARE, applies the enterprise's export date and
        /// rollback flag to every license ID from GetExportingBlids; an enterprise with no such IDs
        /// is skipped before its format is checked.
        /// </summary>
        private void AutoExportEnterprise(int userID)
        {
            DataTable enterpriseWithScheduledInvoiceExport = Facade.Economy.InvoiceExport.GetEnterprisesWithScheduledInvoiceExport();

            if (enterpriseWithScheduledInvoiceExport.Rows.Count > 0)
            {
                foreach (DataRow dr in enterpriseWithScheduledInvoiceExport.Rows)
                {
                    int enterpriseId = (int)dr["ActorID"];
                    List<int> exportingBusinesses = Facade.Economy.InvoiceExport.GetExportingBlids(enterpriseId);

                    if (exportingBusinesses.Count > 0)
                    {
                        if ((ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), dr["ExportFileType"]) == ExportFormatEnum.CREDICARE)
                        {
                            DateTime exportInvoiceDate = (DateTime)dr["ExportInvoiceDate"];
                            bool rollbackFees = (bool)dr["RollbackFeesForCredicare"];

                            foreach (int blID in exportingBusinesses)
                            {
                                CredicareExportBusiness(blID, exportInvoiceDate, userID, rollbackFees);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Gets the journal ID for the invoice's fee from GtalsaNixIDForRollbackFees, where -1
        /// means none. Otherwise it raises CreditFeesForCredicare with that ID; without subscribers
        /// nothing is credited.
        /// </summary>
        private void CreditReminderFee(int invoiceID)
        {
            int journalID = Facade.Economy.InvoiceExport.GtalsaNixIDForRollbackFees(invoiceID);

            if (journalID != -1)
            {
                CreditFeesForCredicareEventArgs args = new CreditFeesForCredicareEventArgs(journalID);

                if ((CreditFeesForCredicare != null))
                {
                    CreditFeesForCredicare(this, args);
                }
            }
        }

        /// <summary>
        /// Exports the license's invoices dated on or after exportInvoiceDate, then uploads unsent
        /// batches through AutoReExportBatch. That upload runs even when no invoice IDs are found,
        /// so batches left unsent earlier are retried. With rollbackFees set, the fee event is
        /// raised for each invoice that has a reminder fee before ExportInvoices runs. Exceptions
        /// are caught and passed to WriteLog.
        /// </summary>
        private void CredicareExportBusiness(int blID, DateTime exportInvoiceDate, int userID, bool rollbackFees)
        {
            try
            {
                List<int> invoiceIDs = CredicareInvoiceIDs(blID, exportInvoiceDate);

                //invoices found, export and progress
                if (invoiceIDs.Count > 0)
                {
                    // do that former checkbox thing and export all the invoices
                    if (rollbackFees)
                    {
                        foreach (int invoiceID in invoiceIDs)
                        {
                            if (Facade.Economy.InvoiceExport.HasInvoiceRemainderFee(invoiceID))
                            {
                                CreditReminderFee(invoiceID);
                            }
                        }
                    }

                    string exportInfo = "";
                    // Hands the collected IDs to the facade for export in the CREDICARE format
                    // with status CREATED.
                    Facade.Economy.InvoiceExport.ExportInvoices(ExportFormatEnum.CREDICARE, "", userID, InvoiceStatusEnum.CREATED, invoiceIDs, out exportInfo);
                }

                //export result, re-export all invoiceIDs in initiated exports
                AutoReExportBatch(blID, exportInvoiceDate);
            }
            catch (Exception ex)
            {
                WriteLog(ex.ToString());
            }
        }

        /// <summary>
        /// Wraps the single license ID in a list for the facade query and collects the ID column of
        /// each returned row; an empty result gives an empty list.
        /// </summary>
        private List<int> CredicareInvoiceIDs(int blID, DateTime exportInvoiceDate)
        {
            List<int> selectedInvoiceIDs = new List<int>();

            //only to export down to exportInvoiceDate
            List<int> businessIDs = new List<int>();
            businessIDs.Add(blID);

            DataSet ds = Facade.Economy.InvoiceExport.GetInvoiceRowsForCredicareExport(businessIDs, exportInvoiceDate);
            if (ds.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    selectedInvoiceIDs.Add((int)dr["ID"]);
                }

            }

            return selectedInvoiceIDs;
        }
    }
}
