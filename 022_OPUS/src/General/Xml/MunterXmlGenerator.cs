/*
 * Turns invoice data in a DataSet into the XML of an InvoiceFile, version 1.7. Rows of the
 * "faktura" table are read in order: consecutive rows with the same invoice number No become one
 * invoice, whose header comes from the first such row, and each row adds or merges one treatment.
 * The first row of "FakturaLista" supplies the clinic-wide values. Every check records an
 * ErrorCode in _errorCodes and stops; GenerateXml then returns an empty string, and
 * XmlGenerationFailed and ErrorMessage report why.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Properties;

namespace OPUS.General.Xml
{
  public class MunterXmlGenerator
  {
    private DataSet _dataset;
    /// <summary>
    /// This list is never cleared, so once a GenerateXml call on this instance has failed, later
    /// calls on it also return an empty string.
    /// </summary>
    private List<ErrorCode> _errorCodes = new List<ErrorCode>();

    public MunterXmlGenerator(DataSet ds) {
      _dataset = ds;
    }

    public string GenerateXml() {
      List<InvoiceFileInvoice> invoiceList = new List<InvoiceFileInvoice>();
      TryGenerateXml(invoiceList);
      // Any recorded error discards all invoices built so far, including partly filled ones.
      if (XmlGenerationFailed())
        return String.Empty;

      InvoiceFile invoiceFile = new InvoiceFile();
      invoiceFile.version = 1.7m;
      invoiceFile.Invoices = invoiceList.ToArray();

      return InvoiceFileAsXml(invoiceFile);
    }

    private void TryGenerateXml(List<InvoiceFileInvoice> invoiceList) {
      // An empty table is reported as missing treatment rows before anything else is read.
      if (_dataset.Tables["faktura"].Rows.Count == 0) {
        _errorCodes.Add(ErrorCode.MissingTreatmentRows);
        return;
      }
      List<InvoiceFileInvoiceTreatment> treatmentList = new List<InvoiceFileInvoiceTreatment>();
      int prevInvoiceNo = 0;
      InvoiceFileInvoice currentInvoice = null;
      // Grouping depends on row order: Nos 5, 5, 7 give invoice 5 with two rows and invoice 7 with
      // one, while 5, 7, 5 give three invoices.
      foreach (DataRow drInvoice in _dataset.Tables["faktura"].Rows) {
        int invoiceNo = OpusConvertDBNull.NullToInt(drInvoice["No"]);
        if (invoiceNo <= 0) {
          _errorCodes.Add(ErrorCode.MissingInvoiceNoFromPatientJournal);
          return;
        }
        // On a new number, the previous invoice takes the collected treatments and the list
        // restarts. A prevInvoiceNo of 0 marks the first row, which has no previous invoice.
        if (prevInvoiceNo != invoiceNo) {
          if (prevInvoiceNo != 0) {
            currentInvoice.Treatments = treatmentList.ToArray();
            treatmentList.Clear();
          }
          prevInvoiceNo = invoiceNo;
          currentInvoice = new InvoiceFileInvoice();
          invoiceList.Add(currentInvoice);
          FillInInvoiceHeader(drInvoice, currentInvoice, invoiceNo);
          // Stops at the first header error; the invoice is already in the list, but GenerateXml
          // discards it.
          if (_errorCodes.Count > 0)
            return;
          InsertTreatment(drInvoice, treatmentList);
        }
        else
          InsertTreatment(drInvoice, treatmentList);
      }
      // The loop closes an invoice only when the next number appears, so the last invoice gets its
      // treatments here.
      currentInvoice.Treatments = treatmentList.ToArray();
      treatmentList = null;
    }

    private void FillInInvoiceHeader(DataRow drInvoice, InvoiceFileInvoice invoice, int patientInvoiceNumber) {
      // FakturaLista needs at least one row. Its first row gives the clinic's county, which every
      // patient row must match, and a patient county of 0 counts as missing.
      int countyActorId = OpusConvertDBNull.NullToInt(_dataset.Tables["FakturaLista"].Rows[0]["CountyActorId"]);
      int patientCountyActorId = OpusConvertDBNull.NullToInt(drInvoice["CountyActorId"]);
      if (patientCountyActorId == 0) {
        _errorCodes.Add(ErrorCode.MissingCountyForPatient);
        return;
      }
      else if (patientCountyActorId != countyActorId) {
        _errorCodes.Add(ErrorCode.MismatchingCountyForPatient);
        return;
      }

      string invoiceType;
      // A blank preliminary assessment number makes the invoice TVI, otherwise FHB; only FHB
      // invoices carry the number.
      string preAssessmentSerialNumber = OpusConvertDBNull.NullToString(drInvoice["PreliminaryAssessmentNr"]);
      if (string.IsNullOrWhiteSpace(preAssessmentSerialNumber))
        invoiceType = "TVI";
      else
        invoiceType = "FHB";

      string customCareProviderId = OpusConvertDBNull.NullToString(_dataset.Tables["FakturaLista"].Rows[0]["MunterClinicId"]);
      if (string.IsNullOrWhiteSpace(customCareProviderId)) {
        _errorCodes.Add(ErrorCode.MissingMunterClinicId);
        return;
      }

      string employeePersonalNo = OpusConvertDBNull.NullToString(drInvoice["EmployeePersonalNo"]);
      if (string.IsNullOrWhiteSpace(employeePersonalNo)) {
        _errorCodes.Add(ErrorCode.MissingEmployeePersonalNo);
        return;
      }

      // A blank fee counts as 0. Other text is parsed with the current culture's number format,
      // and a parse failure is recorded as an error.
      string patAvg = OpusConvertDBNull.NullToString(drInvoice["PatAvg"]);
      if (string.IsNullOrWhiteSpace(patAvg))
        patAvg = "0";
      decimal patientFee = 0.0m;
      if (!Decimal.TryParse(patAvg, out patientFee)) {
        _errorCodes.Add(ErrorCode.PatientFeeParsingFailed);
        return;
      }

      bool isFinalInvoice = OpusConvertDBNull.NullToBool(drInvoice["FinalInvoice"]);
      string countyCareModel = OpusConvertDBNull.NullToString(_dataset.Tables["FakturaLista"].Rows[0]["CountyCareModel"]);
      string patientCareModel = OpusConvertDBNull.NullToString(drInvoice["CareModel"]);
      string careLevel = GetCareLevel(countyCareModel, patientCareModel);

      // Strip dash from original patient personal no.
      string socialSecurityNumber = OpusConvertDBNull.NullToString(drInvoice["DisplayedPersonalNo"]).Replace("-", "");
      // The check runs after the dashes are removed, so a value made only of dashes counts as
      // missing.
      if (string.IsNullOrWhiteSpace(socialSecurityNumber)) {
        _errorCodes.Add(ErrorCode.MissingPatientPersonalNo);
        return;
      }

      // Counts distinct treatment days over this invoice's rows only; two
      // rows on the same day with different times count as one visit.
      var numberOfPatientVistits = _dataset.Tables["faktura"].Select("BehDato IS NOT NULL").AsEnumerable().Where(row => OpusConvertDBNull.NullToInt(row["No"]) == patientInvoiceNumber).Select(row => row.Field<DateTime>("BehDato").Date).Distinct().ToList().Count();

      // Fields are set only after every check has passed. The optional ones (the serial number,
      // FinalInvoice "J" and CareLevel) otherwise stay null, and the serializer then leaves their
      // elements out.
      invoice.InvoiceType = invoiceType;
      if (invoiceType == "FHB")
        invoice.PreAssessmentSerialNumber = preAssessmentSerialNumber;
      invoice.CustomInvoiceNumber = patientInvoiceNumber.ToString();
      invoice.CustomCareProviderId = customCareProviderId;
      invoice.CreatedByUserHSAID = employeePersonalNo;
      // Rows whose BehDato is null add no visit, although InsertTreatment dates their treatments
      // from Dato.
      invoice.NumberOfPatientVisits = numberOfPatientVistits.ToString();
      invoice.TotalPatientFee = patientFee;
      if (isFinalInvoice)
        invoice.FinalInvoice = "J";
      if (careLevel.Length > 0)
        invoice.CareLevel = careLevel;

      InvoiceFileInvoicePatient patient = new InvoiceFileInvoicePatient();
      patient.SocialSecurityNumber = socialSecurityNumber;
      invoice.Patient = patient;
    }

    /// <summary>
    /// Builds one treatment from a row and adds it. If an equal treatment already exists in the
    /// current invoice, it instead adds its quantity to that one.
    /// </summary>
    private void InsertTreatment(DataRow drInvoice, List<InvoiceFileInvoiceTreatment> treatmentList) {
      InvoiceFileInvoiceTreatment treatment = new InvoiceFileInvoiceTreatment();
      treatment.TreatmentCode = OpusConvertDBNull.NullToString(drInvoice["TakstID"]).Trim();
      int tooth = OpusConvertDBNull.NullToInt(drInvoice["Tann"]);
      int jaw = OpusConvertDBNull.NullToInt(drInvoice["Jaw"]);
      // A tooth number wins. Without one, jaw 1 gives "ÖK", jaw 2 gives "UK", and anything else
      // leaves the code empty.
      string toothCode = "";
      if (tooth > 0)
        toothCode = tooth.ToString();
      else if (jaw == 1)
        toothCode = "ÖK";
      else if (jaw == 2)
        toothCode = "UK";
      treatment.ToothCode = toothCode;
      DateTime treatmentDate;
      if (drInvoice["BehDato"] == DBNull.Value)
        treatmentDate = OpusConvertDBNull.NullToDate(drInvoice["Dato"]);
      else
        treatmentDate = OpusConvertDBNull.NullToDate(drInvoice["BehDato"]);
      treatment.TreatmentDate = treatmentDate;
      string conditionCode = OpusConvertDBNull.NullToString(drInvoice["DiagnosisCode"]);
      if (!string.IsNullOrWhiteSpace(conditionCode))
        treatment.ConditionCode = conditionCode;
      treatment.Price = OpusConvertDBNull.NullToInt(drInvoice["Hon"]);
      treatment.Quantity = "1";
      // Codes that IsTreatmentCode1000_1001 accepts take their quantity from TidsDebTid; all other
      // treatments keep quantity 1.
      if (!string.IsNullOrWhiteSpace(treatment.TreatmentCode) && IsTreatmentCode1000_1001(treatment.TreatmentCode))
        treatment.Quantity = OpusConvertDBNull.NullToShort(drInvoice["TidsDebTid"]).ToString();
      if (drInvoice["Motivation"] != DBNull.Value) {
        string motivation = OpusConvertDBNull.NullToString(drInvoice["Motivation"]);
        treatment.Motivation = motivation;
      }

      // Rows match on code, date, tooth, condition and price, but not on Motivation. Two matching
      // rows of quantity 1 leave one treatment with quantity "2" and the first row's motivation.
      foreach (InvoiceFileInvoiceTreatment item in treatmentList) {
        if (item.TreatmentCode == treatment.TreatmentCode && item.TreatmentDate == treatment.TreatmentDate && item.ToothCode == treatment.ToothCode && item.ConditionCode == treatment.ConditionCode && item.Price == treatment.Price) {
          int quantity1 = Int32.Parse(item.Quantity);
          int quantity2 = Int32.Parse(treatment.Quantity);
          quantity1 += quantity2;
          item.Quantity = quantity1.ToString();
          treatment = null;
          return;
        }
      }

      treatmentList.Add(treatment);
    }

    /// <summary>
    /// The patient's value takes precedence over the county's, and only a string beginning with a
    /// digit from 1 to 4 followed by a comma counts. So patient "3,5" gives "3", and patient "5,0"
    /// with county "2,1" gives "2". With neither, the result is empty.
    /// </summary>
    private string GetCareLevel(string countyCareLevel, string patientCareLevel) {
      if (!String.IsNullOrWhiteSpace(patientCareLevel) && patientCareLevel.Length >= 2) {
        string careLevel = patientCareLevel.Substring(0, 2);
        switch (careLevel) {
          case "1,":
            return "1";
          case "2,":
            return "2";
          case "3,":
            return "3";
          case "4,":
            return "4";
        }
      }
      if (!String.IsNullOrWhiteSpace(countyCareLevel) && countyCareLevel.Length >= 2) {
        string careLevel = countyCareLevel.Substring(0, 2);
        switch (careLevel) {
          case "1,":
            return "1";
          case "2,":
            return "2";
          case "3,":
            return "3";
          case "4,":
            return "4";
        }
      }
      return "";
    }

    private bool IsTreatmentCode1000_1001(string code) {
      // Removes every p and k anywhere and ignores case and surrounding spaces, so " P1000K " and
      // "S1001" both qualify.
      code = code.Trim().ToLower().Replace("p", "").Replace("k", "");
      if (code == "1000" || code == "1001" || code == "s1000" || code == "s1001")
        return true;
      return false;
    }

    private string InvoiceFileAsXml(InvoiceFile invoiceFile) {
      XmlSerializer serializer = new XmlSerializer(typeof(InvoiceFile));
      XmlSerializerNamespaces ns = new XmlSerializerNamespaces();
      // The empty prefix mapping keeps the serializer from adding xsi and xsd namespace
      // declarations to the root element.
      ns.Add(string.Empty, string.Empty);
      StringBuilder sb = new StringBuilder();
      XmlWriter xmlWriter = XmlWriter.Create(sb, new System.Xml.XmlWriterSettings() { OmitXmlDeclaration = true, Indent = true });
      serializer.Serialize(xmlWriter, invoiceFile, ns);
      string xml = sb.ToString();
      xmlWriter.Close();
      return xml;
    }

    public bool XmlGenerationFailed() {
      return _errorCodes.Count > 0;
    }

    public string ErrorMessage() {
      StringBuilder message = new StringBuilder();
      // Adds one localized line per recorded code, in the order the codes were recorded; codes
      // without a case here add nothing.
      foreach (ErrorCode errorCode in _errorCodes) {
        switch (errorCode) {
          case ErrorCode.MissingTreatmentRows:
            message.AppendLine(Resources.InvoiceExportError_MissingTreatmentRows);
            break;
          case ErrorCode.MissingInvoiceNoFromPatientJournal:
            message.AppendLine(Resources.InvoiceExportError_MissingInvoiceNoFromPatientJournal);
            break;
          case ErrorCode.MissingCountyForPatient:
            message.AppendLine(Resources.InvoiceExportError_MissingCountyForPatient);
            break;
          case ErrorCode.MismatchingCountyForPatient:
            message.AppendLine(Resources.InvoiceExportError_MismatchingCountyForPatient);
            break;
          case ErrorCode.MissingMunterClinicId:
            message.AppendLine(Resources.InvoiceExportError_MissingMunterClinicId);
            break;
          case ErrorCode.MissingEmployeePersonalNo:
            message.AppendLine(Resources.InvoiceExportError_MissingEmployeePersonalNo);
            break;
          case ErrorCode.PatientFeeParsingFailed:
            message.AppendLine(Resources.InvoiceExportError_PatientFeeParsingFailed);
            break;
          case ErrorCode.MissingPatientPersonalNo:
            message.AppendLine(Resources.InvoiceExportError_MissingPatientPersonalNo);
            break;
        }
      }
      return message.ToString();
    }
  }

}
