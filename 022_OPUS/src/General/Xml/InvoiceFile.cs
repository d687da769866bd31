using System.Xml.Serialization;

namespace OPUS.General.Xml
{
  [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
  [System.SerializableAttribute()]
  [System.Diagnostics.DebuggerStepThroughAttribute()]
  [System.ComponentModel.DesignerCategoryAttribute("code")]
  [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
  [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
  public class InvoiceFile
  {
    private InvoiceFileInvoice[] invoicesField;
    private decimal versionField;

    [System.Xml.Serialization.XmlArrayItemAttribute("Invoice", IsNullable = false)]
    public InvoiceFileInvoice[] Invoices {
      get {
        return this.invoicesField;
      }
      set {
        this.invoicesField = value;
      }
    }

    [System.Xml.Serialization.XmlAttributeAttribute()]
    public decimal version {
      get {
        return this.versionField;
      }
      set {
        this.versionField = value;
      }
    }
  }

  [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
  [System.SerializableAttribute()]
  [System.Diagnostics.DebuggerStepThroughAttribute()]
  [System.ComponentModel.DesignerCategoryAttribute("code")]
  [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
  public class InvoiceFileInvoice
  {
    private string preAssessmentSerialNumberField;
    private string customInvoiceNumberField;
    private string careProviderHSAIDField;
    private string customCareProviderIdField;
    private string createdByUserHSAIDField;
    private string numberOfPatientVisitsField;
    private decimal totalPatientFeeField;
    private string finalInvoiceField;
    private string careLevelField;
    private InvoiceFileInvoicePatient patientField;
    private InvoiceFileInvoiceTreatment[] treatmentsField;
    private string invoiceTypeField;

    public string PreAssessmentSerialNumber {
      get {
        return this.preAssessmentSerialNumberField;
      }
      set {
        this.preAssessmentSerialNumberField = value;
      }
    }

    public string CustomInvoiceNumber {
      get {
        return this.customInvoiceNumberField;
      }
      set {
        this.customInvoiceNumberField = value;
      }
    }

    public string CareProviderHSAID {
      get {
        return this.careProviderHSAIDField;
      }
      set {
        this.careProviderHSAIDField = value;
      }
    }

    public string CustomCareProviderId {
      get {
        return this.customCareProviderIdField;
      }
      set {
        this.customCareProviderIdField = value;
      }
    }

    public string CreatedByUserHSAID {
      get {
        return this.createdByUserHSAIDField;
      }
      set {
        this.createdByUserHSAIDField = value;
      }
    }

    public string NumberOfPatientVisits {
      get {
        return this.numberOfPatientVisitsField;
      }
      set {
        this.numberOfPatientVisitsField = value;
      }
    }

    public decimal TotalPatientFee {
      get {
        return this.totalPatientFeeField;
      }
      set {
        this.totalPatientFeeField = value;
      }
    }

    public string FinalInvoice {
      get {
        return this.finalInvoiceField;
      }
      set {
        this.finalInvoiceField = value;
      }
    }

    public string CareLevel {
      get {
        return this.careLevelField;
      }
      set {
        this.careLevelField = value;
      }
    }

    public InvoiceFileInvoicePatient Patient {
      get {
        return this.patientField;
      }
      set {
        this.patientField = value;
      }
    }

    [System.Xml.Serialization.XmlArrayItemAttribute("Treatment", IsNullable = false)]
    public InvoiceFileInvoiceTreatment[] Treatments {
      get {
        return this.treatmentsField;
      }
      set {
        this.treatmentsField = value;
      }
    }

    [System.Xml.Serialization.XmlAttributeAttribute()]
    public string InvoiceType {
      get {
        return this.invoiceTypeField;
      }
      set {
        this.invoiceTypeField = value;
      }
    }
  }

  [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
  [System.SerializableAttribute()]
  [System.Diagnostics.DebuggerStepThroughAttribute()]
  [System.ComponentModel.DesignerCategoryAttribute("code")]
  [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
  public class InvoiceFileInvoicePatient
  {
    private string socialSecurityNumberField;

    public string SocialSecurityNumber {
      get {
        return this.socialSecurityNumberField;
      }
      set {
        this.socialSecurityNumberField = value;
      }
    }
  }

  [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
  [System.SerializableAttribute()]
  [System.Diagnostics.DebuggerStepThroughAttribute()]
  [System.ComponentModel.DesignerCategoryAttribute("code")]
  [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
  public class InvoiceFileInvoiceTreatment
  {
    private string treatmentCodeField;
    private string toothCodeField;
    private System.DateTime treatmentDateField;
    private string conditionCodeField;
    private decimal priceField;
    private string quantityField;
    private string motivationField;

    public string TreatmentCode {
      get {
        return this.treatmentCodeField;
      }
      set {
        this.treatmentCodeField = value;
      }
    }

    public string ToothCode {
      get {
        return this.toothCodeField;
      }
      set {
        this.toothCodeField = value;
      }
    }

    [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
    public System.DateTime TreatmentDate {
      get {
        return this.treatmentDateField;
      }
      set {
        this.treatmentDateField = value;
      }
    }

    public string ConditionCode {
      get {
        return this.conditionCodeField;
      }
      set {
        this.conditionCodeField = value;
      }
    }

    public decimal Price {
      get {
        return this.priceField;
      }
      set {
        this.priceField = value;
      }
    }

    public string Quantity {
      get {
        return this.quantityField;
      }
      set {
        this.quantityField = value;
      }
    }

    public string Motivation {
      get {
        return this.motivationField;
      }
      set {
        this.motivationField = value;
      }
    }
  }
}
