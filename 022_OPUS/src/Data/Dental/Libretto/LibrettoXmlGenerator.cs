// 007's frmSnomedToothHealthStatus exports the children's dental health statistics to a Libretto file. The DataSet it
// gathers (the patients' journal rows and their clinics) is written by OpusXmlGenerator's Write(true), shaped by the
// Libretto schema (resource OPUS.General.Xml.Schemas.Libretto.xsd) when one is embedded; no such schema stands in any
// file, so the rows are written as gathered. The period the form sets limits the journal rows; the prepared document
// and the patients written are reported through the events the form shows.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Xml;
using OPUS.General.Xml;

namespace OPUS.Data.Dental.Libretto
{
    public class LibrettoXmlGenerator : OpusXmlGenerator
    {
        public LibrettoXmlGenerator(DataSet ds, string pathToFile, string schemaName, string pathToSchemaFileAsString, string caption)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        {
            Caption = caption;
        }

        /// <summary>The caption of the program's messages.</summary>
        public string Caption { get; private set; }
        public DateTime ReportStartYear { get; set; }
        public DateTime ReportEndYear { get; set; }

        public event PreparedXmlDocumentEventHandler DocumentPrepared;
        public event StatusUpdatedEventHandler StatusUpdated;

        public override DataSet SetupDataSet(Stream xmlSchema, DataSet ds)
        {
            return ReportXml.Shape(xmlSchema, ds);
        }

        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            DataSet period = ReportXml.InPeriod(ds, ReportStartYear, ReportEndYear);
            if (DocumentPrepared != null) DocumentPrepared(this, EventArgs.Empty);
            XmlDocument doc = ReportXml.Document(period);
            int patients = ReportXml.Patients(period);
            if (StatusUpdated != null) StatusUpdated(this, new StatusUpdatedEventArgs(100, patients, Math.Max(patients, 1)));
            return doc;
        }

        public override List<ErrorCode> ErrorCodes()
        {
            return new List<ErrorCode>();
        }
    }
}
