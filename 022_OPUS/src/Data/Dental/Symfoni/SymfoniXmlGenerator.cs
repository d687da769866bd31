// 007's frmRptTHD exports the adults' dental health statistics of its Symfoni tab (TransferSymfoni). The DataSet it gathers
// holds the grid's rows (table Table1, the columns the form names: ClinicId, PatientId, date, ssn, NationalRegistryId,
// PatientWantsTreatment ... OralAssessmentPerformed) and its clinics' business rows. SendReport writes the file the form
// names (Write(true), shaped by the schema of its name when one is embedded; none stands in any file): under the root of the
// schema's name with the registering employee's personal number, one Patient element a row with the columns the form names
// (the grid's other columns carry only their position) and the other tables' rows as gathered. No Symfoni address stands in
// any file: the report is the file, as the form tells the user.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml;
using OPUS.General.Xml;

namespace OPUS.Data.Dental.Symfoni
{
    public class SymfoniXmlGenerator : OpusXmlGenerator
    {
        private readonly string _schemaName;

        public SymfoniXmlGenerator(DataSet ds, string pathToFile, string schemaName, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        {
            _schemaName = schemaName;
        }

        /// <summary>The personal number of the employee who registers the report.</summary>
        public string RegisteredBy { get; set; }

        /// <summary>Writes the report file; false when it fails.</summary>
        public bool SendReport()
        {
            return Write(true);
        }

        public override DataSet SetupDataSet(Stream xmlSchema, DataSet ds)
        {
            return ReportXml.Shape(xmlSchema, ds);
        }

        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            XmlDocument doc = new XmlDocument();
            XmlElement root = doc.CreateElement(_schemaName);
            root.SetAttribute("RegisteredBy", RegisteredBy ?? "");
            doc.AppendChild(root);
            foreach (DataTable table in ds.Tables)
            {
                bool patients = table.TableName == "Table1";
                foreach (DataRow row in table.Rows)
                {
                    XmlElement item = doc.CreateElement(patients ? "Patient" : XmlConvert.EncodeLocalName(table.TableName));
                    foreach (DataColumn column in table.Columns)
                    {
                        int position;
                        if (patients && int.TryParse(column.ColumnName, out position)) continue;
                        XmlElement value = doc.CreateElement(XmlConvert.EncodeLocalName(column.ColumnName));
                        value.InnerText = Convert.ToString(row[column]);
                        item.AppendChild(value);
                    }
                    root.AppendChild(item);
                }
            }
            return doc;
        }

        public override List<ErrorCode> ErrorCodes()
        {
            return new List<ErrorCode>();
        }
    }
}
