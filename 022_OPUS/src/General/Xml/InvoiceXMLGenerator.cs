/*
 * Turns a source DataSet holding "fakturaLista" and "faktura" tables into a new DataSet shaped by
 * an XSD schema, which the base generator then writes out as invoice XML. For each invoice-list
 * row, SetupDataSet adds a list row and sums "Hon" per FaktID as brutto. It then adds one
 * xmlFaktura row, one xmlRäkning row per unseen bill number, and one xmlÅtgärd row per faktura row
 * that has a TakstId, plus a patient-amount measurement when brutto and Netto differ. Missing list
 * fields are recorded as ErrorCodes, which ErrorsAsString turns into Swedish messages. Several
 * Create methods also write default values back into the source rows.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Schema;

using OPUS.General.Xml;

using System.Data;

namespace OPUS.General.Xml
{
    public class InvoiceXMLGenerator : OpusXmlGenerator
    {
        /// <summary>
        /// Fallback OCR text, used when the first list row's OCR is null or empty.
        /// </summary>
        int _InvoiceId = 0;
        /// <summary>
        /// Read once from row zero of "fakturaLista" and reused for every xmlFaktura row; a DBNull
        /// OCR becomes null through the as cast.
        /// </summary>
        string _ocr = null;
        /// <summary>
        /// Used as both the Nr and the code of patient-amount measurements, and as the marker
        /// MovePatientAmountToTheEnd searches for.
        /// </summary>
        const string PATIENT_AMOUNT = "patAvg";

        /// <summary>
        /// Filled while list rows are built and never cleared here, so the same code appears once
        /// for each list row that lacks the field.
        /// </summary>
        private List<ErrorCode> errorCodes = new List<ErrorCode>();

        public InvoiceXMLGenerator(DataSet ds, string pathToFile, string schemaName, int invoiceId, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        {
            _InvoiceId = invoiceId;
            // Indexing Rows[0] means the constructor needs at least one "fakturaLista" row.
            _ocr = ds.Tables["fakturaLista"].Rows[0]["OCR"] as string; 
		}

        /// <summary>
        /// Reads the schema stream into an empty DataSet and fills its tables in parent-to-child
        /// order: list, invoice, bill, then measurement. The ids that link these rows come from the
        /// counters below. invoiceListId grows by one per list row, and billId restarts at 0 for
        /// each list row.
        /// </summary>
        public override DataSet SetupDataSet(Stream xmlSchema, DataSet ds)
        {
            DataSet newDs = new DataSet();
            //Skapa datasetets schema från den angivna XSD-filen
            newDs.ReadXmlSchema(xmlSchema);
            newDs.DataSetName = "Opus";	//XML-filens rot-elementnamn

            int invoiceListId = 0;
            // Never changed below, so every xmlFaktura and xmlRäkningsLista row carries id 0.
            int invoiceId = 0;
            Hashtable bruttoList = new Hashtable();
            // Bill ids that already got a patient-amount row; it is declared outside the loop, so
            // it spans all list rows.
            Hashtable billPatAmountList = new Hashtable();

            foreach (DataRow drInvoiceList in ds.Tables["fakturaLista"].Rows)
            {
                CreateInvoiceList(newDs, invoiceListId, drInvoiceList);

                // addedInvoice limits each list row to one xmlFaktura row; existBill carries over
                // between faktura rows.
                bool addedInvoice = false;
                bool existBill = false;
                int billId = 0;

                // Sums "Hon" per FaktID across every "faktura" row, e.g. rows with Hon 300 and 200
                // under FaktID 7 give a brutto of 500. The sums are cleared before the pass for
                // each invoice-list row.
                bruttoList.Clear();
                foreach (DataRow drBrutto in ds.Tables["faktura"].Rows)
                {
                    // An empty Hon counts as 0. Any other text must parse as a float in the
                    // current culture, or float.Parse throws and Write reports false.
                    float netto = (drBrutto["Hon"].ToString() != "" ? float.Parse(drBrutto["Hon"].ToString()) : 0f);
                    int faktId = int.Parse(drBrutto["FaktID"].ToString());
                    
                    if (!bruttoList.ContainsKey(faktId))
                        bruttoList[faktId] = netto;
                    else
                        bruttoList[faktId] = float.Parse(bruttoList[faktId].ToString()) + netto; 

                }

                // Every faktura row is visited for each list row, not only rows belonging to it.
                foreach (DataRow drInvoice in ds.Tables["faktura"].Rows)
                {
                    if (!addedInvoice)
                    {
                        // Only the first faktura row supplies TotalNetto and Dato for the invoice,
                        // and the list link row uses invoiceId for both of its columns.
                        CreateInvoice(newDs, invoiceListId, invoiceId, drInvoice);
                        newDs.Tables["xmlRäkningsLista"].Rows.Add(new object[] { invoiceId, invoiceId });
                        addedInvoice = true;
                    }

                    #region añadir bill (räkning)

                    // Scans all bills added so far, including those from earlier list rows, and
                    // existBill ends true only on a matching Nr. While the table is empty the loop
                    // does not run and existBill keeps its value, which is false at the start of
                    // each list row. For example, two rows with No 12 give one bill.
                    foreach (DataRow dr in newDs.Tables["xmlRäkning"].Rows)
                    {
                        int existingBillNo = int.Parse(dr["Nr"].ToString());
                        int billNo = int.Parse(drInvoice["No"].ToString());  
                        
                        if (existingBillNo.Equals(billNo))
                        {
                            existBill = true;
                            break;
                        }
                        else
                            existBill = false; 
                    }

                    if (!existBill)
                    {
                        // The bill gets the current billId and the counter then moves one past it.
                        // For example, the first bill gets 0 and billId becomes 1. The measurement
                        // writers therefore store billId - 1, which ties them to the most recently
                        // created bill, even when this row's bill number already existed.
                        CreateBill(newDs, invoiceId, billId, drInvoice, ref bruttoList);
                        newDs.Tables["xmlÅtgärdsLista"].Rows.Add(new object[] { billId, billId });
                        billId++;
                    }

                    #endregion

                    #region Añadir measurement

                    // Rows without TakstId add no measurement, but they still count toward brutto
                    // and can still create a bill.
                    if (drInvoice["TakstId"] != DBNull.Value)
                    {
                        CreateMeasurement(newDs, billId, drInvoice);

                        // Gives the patient share as the bill's brutto minus this row's Netto; for
                        // example, brutto 500 and Netto 350 give 150.
                        float sumPatAmount = float.Parse(bruttoList[int.Parse(drInvoice["FaktID"].ToString())].ToString()) - float.Parse(drInvoice["Netto"].ToString());


                        // Only the first nonzero share per bill id is written, keyed by the
                        // post-increment billId; later rows of the same bill add none.
                        if (sumPatAmount != 0 && !billPatAmountList.ContainsKey(billId))
                        {
                            billPatAmountList[billId] = sumPatAmount;
                            CreateMeasurementPatientAmount(newDs, billId, drInvoice, sumPatAmount);
                        }

                    }

                    #endregion

                }


                #region Que el Participationsavgift sea la última medida en añadirse a la Räkning

                // Runs after each list row and covers every bill in the output so far, not only
                // the bills of this list row.
                MovePatientAmountToTheEnd(newDs);

                #endregion

                invoiceListId++;

            }

            return newDs;
                        
        }

        /// <summary>
        /// For each bill, finds the first live xmlÅtgärd row with that bill's xmlÅtgärdsLista_Id
        /// and Nr equal to PATIENT_AMOUNT. It copies that row's values into a new row, removes the
        /// original and inserts the copy at index Count, which appends it. The patient amount thus
        /// follows the bill's other measurements in row order. Bills without such a row are left
        /// unchanged.
        /// </summary>
        private static void MovePatientAmountToTheEnd(DataSet newDs)
        {
            foreach (DataRow drBill in newDs.Tables["xmlÅtgärdsLista"].Rows)
            {
                DataRow dr = null;
                int indexRow = -1;

                for (int i = 0; i < newDs.Tables["xmlÅtgärd"].Rows.Count; i++)
                {
                    DataRow item = newDs.Tables["xmlÅtgärd"].Rows[i];
                    if (item.RowState == DataRowState.Deleted)
                        continue;
                    
                    if (int.Parse(item["xmlÅtgärdsLista_Id"].ToString()) == int.Parse(drBill["xmlÅtgärdsLista_Id"].ToString())
                        && item["Nr"].ToString().Equals(PATIENT_AMOUNT))
                    {
                        indexRow = i;
                        break;
                    }
                }

                if (indexRow != -1)
                {
                    dr = newDs.Tables["xmlÅtgärd"].NewRow();
                    dr.ItemArray = newDs.Tables["xmlÅtgärd"].Rows[indexRow].ItemArray;
                    newDs.Tables["xmlÅtgärd"].Rows.RemoveAt(indexRow);
                    newDs.Tables["xmlÅtgärd"].Rows.InsertAt(dr, newDs.Tables["xmlÅtgärd"].Rows.Count);
                    // Commits all pending row changes in the output DataSet after each move.
                    newDs.AcceptChanges();
                }
            }
        }


        /// <summary>
        /// Set the values of the fields of the xml 
        /// </summary>
        /// <param name="invoiceListId"></param>
        /// <param name="drInvoiceList"></param>
        private void CreateInvoiceList(DataSet newDs, int invoiceListId, DataRow drInvoiceList)
        {
            // A missing clinic number is written back into the source row as -1, besides being
            // flagged.
            if (drInvoiceList["ClinicNo"].Equals(DBNull.Value) || drInvoiceList["ClinicNo"].ToString().Length == 0)
            {
                drInvoiceList["ClinicNo"] = -1;
                errorCodes.Add(ErrorCode.MissingClinicNumber);
            }

            string costCenter = "";
            // A missing cost center is output as an empty string.
            if (drInvoiceList["CostCenter"].Equals(DBNull.Value) || drInvoiceList["CostCenter"].ToString().Length == 0)
            {
                errorCodes.Add(ErrorCode.MissingCostCenter);
            }
            else
            {
                costCenter = drInvoiceList["CostCenter"].ToString();
            }

            // A missing OrgNo is only flagged; its DBNull or empty value is still written to the
            // output.
            if (drInvoiceList["OrgNo"].Equals(DBNull.Value) || drInvoiceList["OrgNo"].ToString().Length == 0)
            {
                errorCodes.Add(ErrorCode.MissingOrganisationNumber);
            }


            // Catches DBNull or an empty string; the source row is then set to "-1", which flows
            // into the output.
            if (drInvoiceList["AccountNumber"].Equals(DBNull.Value) || drInvoiceList["AccountNumber"].Equals(""))
            {
                drInvoiceList["AccountNumber"] = "-1";
                errorCodes.Add(ErrorCode.MissingAccountNumber);
            }


            //Check the value of AccountId field
            int accountId = -1;
            if (drInvoiceList["ClinicNo"] != null && drInvoiceList["ClinicNo"].ToString().Length > 0)
                Int32.TryParse(drInvoiceList["ClinicNo"].ToString(), out accountId);

            // Values are positional, so their order must match the xmlFakturaLista schema columns:
            // org number, account, cost center, list id.
            newDs.Tables["xmlFakturaLista"].Rows.Add(new object[] { 
					drInvoiceList["OrgNo"], 
					drInvoiceList["AccountNumber"], 
					costCenter, 
					invoiceListId
				});
        }

        /// <summary>
        /// The OCR comes from the first list row when present; otherwise the constructor's invoice
        /// id is used as text, so an id of 4711 gives "4711".
        /// </summary>
        private void CreateInvoice(DataSet newDs, int invoiceListId, int invoiceId, DataRow drInvoice)
        {
            String ocr = "";
            if (String.IsNullOrEmpty(_ocr))
            {
                ocr = _InvoiceId.ToString();
            }
            else
            {
                ocr = _ocr;
            }
			
			newDs.Tables["xmlFaktura"].Rows.Add(new object[] {
					ocr,
					drInvoice["TotalNetto"],
					drInvoice["Dato"],
					invoiceId,
					invoiceListId
				});
        }

        /// <summary>
        /// Builds one measurement row from a faktura row that has a TakstId. A missing BehDato is
        /// filled from Dato in the source row. The location code uses Tann when it is set,
        /// otherwise Jaw mapped through JawtoCode, and "-1" when both are missing. For example,
        /// Tann null and Jaw "2" give "uk".
        /// </summary>
        private void CreateMeasurement(DataSet newDs, int billId, DataRow drInvoice)
        {
            string xtnd_id = null;
            if (drInvoice["BehDato"] == DBNull.Value)
            {
                drInvoice["BehDato"] = drInvoice["Dato"];
            }

            if (drInvoice["Tann"] == DBNull.Value && drInvoice["Jaw"] == DBNull.Value)
            {
                xtnd_id = "-1";
            }
            else if (drInvoice["Tann"] != DBNull.Value)
            {
                xtnd_id = drInvoice["Tann"].ToString();
            }
            else
            {                    
                xtnd_id = JawtoCode(drInvoice["Jaw"].ToString());                                                
            }

            string text;
            // Printed text (UtskTekst) takes precedence over the plain Tekst.
            if (drInvoice["UtskTekst"] != DBNull.Value)
            {
                text = drInvoice["UtskTekst"].ToString();
            }
            else
            {
                text = drInvoice["Tekst"].ToString();
            }

            // Only text made entirely of whitespace is reduced to an empty string; other text
            // keeps its spacing.
            if (text != null && text.Trim().Length == 0)
            {
                text = text.Trim();
            }
            string code = drInvoice["TakstId"].ToString(); 
            // An empty TakstId becomes "-1"; the caller has already excluded DBNull.
            if (drInvoice["TakstId"] != DBNull.Value && !drInvoice["TakstId"].ToString().Equals(""))
            {
                code = drInvoice["TakstId"].ToString();
            }            
            else
            {
                code = "-1";
            }
            string diagnosisCode = drInvoice["TakstId"].ToString(); 
            // A missing or empty DiagnosisCode becomes "-1".
            if (drInvoice["DiagnosisCode"] != DBNull.Value && !drInvoice["DiagnosisCode"].ToString().Equals(""))
            {
                diagnosisCode = drInvoice["DiagnosisCode"].ToString();
            }            
            else
            {
                diagnosisCode = "-1";
            }

			// The quantity is fixed at 1 and the amount is the row's Hon. BehDato fills two
			// columns, and billId - 1 links the row to the latest bill.
			newDs.Tables["xmlÅtgärd"].Rows.Add(new object[] {
					code,
                    code,
                    diagnosisCode,
					text,	                    
                    drInvoice["BehDato"],
					xtnd_id,
					1,
					drInvoice["Hon"],					
                    OpusConvertDBNull.NullToString(drInvoice["EmployeePersonalNo"]),
                    drInvoice["BehDato"],
                    drInvoice["Dato"],
					billId - 1
				});
        }

        /// <summary>
        /// Jaw values other than "1" and "2" give "-1", the same code used when no tooth or jaw is
        /// known.
        /// </summary>
        private string JawtoCode(string jaw)
        {
            switch (jaw)
            {
                case "1":
                    return "ök";
                case "2":
                    return "uk";
                default:
                    return "-1";
            }
        }

        /// <summary>
        /// Create the extra medasurement used for denote the gap between Patavg and the generate by the system.
        /// </summary>
        /// <param name="newDs"></param>
        /// <param name="billId"></param>
        /// <param name="drInvoice"></param>
        private void CreateMeasurementPatientAmount(DataSet newDs, int billId, DataRow drInvoice, float patientAmount)
        {
            if (drInvoice["BehDato"] == DBNull.Value)
            {
                drInvoice["BehDato"] = drInvoice["Dato"];
            }

            if (drInvoice["Tann"] == DBNull.Value)
            {
                drInvoice["Tann"] = -1;
            }            

            string code = drInvoice["TakstId"].ToString();
            if (drInvoice["TakstId"] != DBNull.Value && !drInvoice["TakstId"].ToString().Equals(""))
            {
                code = drInvoice["TakstId"].ToString();
            }                        

            string diagnosisCode = drInvoice["TakstId"].ToString();
            if (drInvoice["DiagnosisCode"] != DBNull.Value && !drInvoice["DiagnosisCode"].ToString().Equals(""))
            {
                diagnosisCode = drInvoice["DiagnosisCode"].ToString();
            }
            
            newDs.Tables["xmlÅtgärd"].Rows.Add(new object[] { 
					PATIENT_AMOUNT,
                    PATIENT_AMOUNT,
                    -1, 
					"",	                    
					drInvoice["BehDato"],
					drInvoice["Tann"],
					1,
					patientAmount,
                    "",
                    drInvoice["BehDato"],
                    drInvoice["Dato"],
					billId - 1
				});
        }

        /// <summary>
        /// Builds one xmlRäkning row from the first faktura row that has a new bill number. Missing
        /// free-card and special-condition fields in the source row are replaced with defaults
        /// before the values are read back. A present special condition is rewritten through
        /// InvoiceSeSpecialConditions.ParseSpecialCondition.
        /// </summary>
        private void CreateBill(DataSet newDs, int invoiceId, int billId, DataRow drInvoice, ref Hashtable bruttoList)
        {

            long iCertNr = 0;
            int periodization = 1;

            if (!drInvoice["CertificateNr"].Equals(DBNull.Value))
            {
                string numbers = drInvoice["CertificateNr"].ToString();
                // Text is stripped from the certificate number before it is parsed as a long.
                iCertNr = long.Parse(Functions.RemoveTextFromNumber(ref numbers)); 
            }

            string cAssessNr = null;
            if (drInvoice["PreliminaryAssessmentNr"].Equals(DBNull.Value))
                cAssessNr = "";
            else
                cAssessNr = drInvoice["PreliminaryAssessmentNr"].ToString();

            if (drInvoice["FreePrescriptionCardNo"].Equals(DBNull.Value))
            {
                drInvoice["FreePrescriptionCardNo"] = "";
            }
            if (drInvoice["FreePrescriptionCardDate"].Equals(DBNull.Value))
            {
                // new DateTime() equals DateTime.MinValue, which PrepareXmlDocument later
                // recognises and blanks.
                drInvoice["FreePrescriptionCardDate"] = new DateTime();
            }
            if (drInvoice["FreePrescriptionCardDateEnd"].Equals(DBNull.Value))
            {
                drInvoice["FreePrescriptionCardDateEnd"] = new DateTime();
            }

            if (drInvoice["SpecialCondition"].Equals(DBNull.Value))
            {
                drInvoice["SpecialCondition"] = "";
            }
            else
            {
                drInvoice["SpecialCondition"] = InvoiceSeSpecialConditions.ParseSpecialCondition(OpusConvertDBNull.NullToString(drInvoice["SpecialCondition"]));
            }


            // Brutto is the summed Hon of this row's FaktID. The bill's patient column is brutto
            // minus Netto, so 500 and 350 give 150.
            float brutto = float.Parse(bruttoList[int.Parse(drInvoice["FaktID"].ToString())].ToString());

            DateTime fcDate = new DateTime();
            DateTime fcDateEnd = new DateTime();
            int? fcNo = new int?();
            //check values

            int tempFcNo;
            // An empty or non-numeric card number leaves fcNo null.
            if (drInvoice["FreePrescriptionCardNo"] != DBNull.Value && int.TryParse(drInvoice["FreePrescriptionCardNo"].ToString().Trim(), out tempFcNo))
            {
                fcNo = tempFcNo;
            }
            

            if (drInvoice["FreePrescriptionCardDate"] != DBNull.Value)
            {
                // Reparses the stored date from its string form, so a default DateTime from above
                // comes back as MinValue.
                fcDate = DateTime.Parse(drInvoice["FreePrescriptionCardDate"].ToString());
            }

            if (drInvoice["FreePrescriptionCardDateEnd"] != DBNull.Value)
            {
                fcDateEnd = DateTime.Parse(drInvoice["FreePrescriptionCardDateEnd"].ToString());
            }

            if (cAssessNr != null && cAssessNr.Trim().Length == 0)
            {
                cAssessNr = cAssessNr.Trim();
            }

            string careModel = "";
            // Takes the text before the first comma, so "A1,B" gives "A1". When there is no comma,
            // or the comma is the first character, careModel stays empty.
            if (drInvoice["CareModel"] != DBNull.Value && drInvoice["CareModel"].ToString().IndexOf(',') > 0)
            {
                careModel = drInvoice["CareModel"].ToString().Substring(0, drInvoice["CareModel"].ToString().IndexOf(','));
            }            

            // Values are positional in schema order. Hyphens are removed from the personal number,
            // so "1234-5678" becomes "12345678", and periodization is always 1.
            newDs.Tables["xmlRäkning"].Rows.Add(new object[] {
					drInvoice["No"],
					drInvoice["Dato"],
					brutto,
					brutto - float.Parse(drInvoice["Netto"].ToString()), 
					drInvoice["Netto"],
					drInvoice["DisplayedPersonalNo"].ToString().Replace("-", ""),
					drInvoice["CompanyName"],	// Namn
					iCertNr,
					drInvoice["SpecialCondition"],	// Specialfall 
					cAssessNr,
                    fcNo,
                    fcDate,
                    fcDateEnd,
					periodization,
                    null,
                    careModel,
                    billId,
					invoiceId
				});
        }


        /// <summary>
        /// Returns the live list itself, so callers see codes added later and can change it.
        /// </summary>
        public override List<ErrorCode> ErrorCodes()
        {
            return this.errorCodes;
        }

        /// <summary>
        /// Writes one Swedish line per recorded code, in the order the codes were recorded, so
        /// repeated codes repeat their line. Codes without a case here add nothing.
        /// </summary>
        public string ErrorsAsString()
        {
            StringBuilder result = new StringBuilder();



            foreach (ErrorCode errorCode in this.errorCodes)
            {
                switch (errorCode)
                {
                    case ErrorCode.MissingAccountNumber:
                        result.AppendLine("Giro/kontonummer saknas");
                        break;

                    case ErrorCode.MissingClinicNumber:
                        result.AppendLine("Kliniknummer saknas eller är felaktigt ifyllt");
                        break;

                    case ErrorCode.MissingCostCenter:
                        result.AppendLine("Kostnadsställe saknas eller är felaktigt ifyllt");
                        break;

                    case ErrorCode.MissingOrganisationNumber:
                        result.AppendLine("Organisationsnummer saknas");
                        break;

                    default:
                        if (errorCode == ErrorCode.General)
                            result.AppendLine("Ett fel inträffade vid export av fil");
                        break;
                }
            }

            return result.ToString();
        }

        /// <summary>
        /// Serializes the DataSet through GetXml, adds an XML declaration and then tidies the
        /// free-card dates of every xmlRäkning element.
        /// </summary>
        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            XmlDocument xmlDoc = new XmlDocument();
            xmlDoc.LoadXml(ds.GetXml());

            // Passing an empty encoding leaves the encoding attribute out of the declaration; the
            // declaration is marked standalone.
            XmlDeclaration xmldecl = xmlDoc.CreateXmlDeclaration("1.0", "", "yes");
            xmlDoc.InsertBefore(xmldecl, xmlDoc.DocumentElement);


            XmlNodeList frikortsNr = xmlDoc.GetElementsByTagName("xmlRäkning");
            foreach (XmlNode item in frikortsNr)
            {
                // Without a card number, both dates are blanked. With one, only a date equal to
                // DateTime.MinValue (the default set in CreateBill) is blanked.
                if ((item["frikortsNr"] == null || item["frikortsNr"].InnerText.Length == 0))
                {
                    item["frikortsDatumFrom"].InnerText = "";
                    item["frikortsDatumTom"].InnerText = "";
                }
                else
                {
                    DateTime date1;
                    if (DateTime.TryParse(item["frikortsDatumFrom"].InnerText, out date1) && date1.CompareTo(DateTime.MinValue) == 0)
                    {
                        item["frikortsDatumFrom"].InnerText = "";
                    }

                    DateTime date2;
                    if (DateTime.TryParse(item["frikortsDatumTom"].InnerText, out date2) && date2.CompareTo(DateTime.MinValue) == 0)
                    {
                        item["frikortsDatumTom"].InnerText = "";
                    }
                }
            }

            return xmlDoc;
        }
    }
}
