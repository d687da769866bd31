// 007's frmSnomedToothHealthStatus reports the children's dental health (US) and the epidemiological data (EPI) to the
// national Barn 2011 service (ServiceChild2011.IService, SavePatientCareData and SaveEpiData). The gathered DataSet is
// written to the report file by OpusXmlGenerator's Write(true) (shaped by the schema of its name when one is embedded;
// none stands in any file, so the rows are written as gathered), with the registering employee's personal number on the
// root, and the file's text is sent with the password of the service's settings (ExternalService, service Child2011) to
// their address. False when anything fails, as the form tells the user.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.Xml;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.General.Xml;

namespace OPUS.Data.Dental.Child2011
{
    public abstract class Child2011XmlGenerator : OpusXmlGenerator
    {
        private readonly string _pathToFile;

        protected Child2011XmlGenerator(DataSet ds, string pathToFile, string schemaName, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString)
        {
            _pathToFile = pathToFile;
        }

        /// <summary>The personal number of the employee who registers the report.</summary>
        public string RegisteredBy { get; set; }
        protected DateTime PeriodStart { get; set; }
        protected DateTime PeriodEnd { get; set; }

        public override DataSet SetupDataSet(Stream xmlSchema, DataSet ds)
        {
            return ReportXml.Shape(xmlSchema, ds);
        }

        public override XmlDocument PrepareXmlDocument(DataSet ds)
        {
            XmlDocument doc = ReportXml.Document(ReportXml.InPeriod(ds, PeriodStart, PeriodEnd));
            doc.DocumentElement.SetAttribute("RegisteredBy", RegisteredBy ?? "");
            return doc;
        }

        public override List<ErrorCode> ErrorCodes()
        {
            return new List<ErrorCode>();
        }

        /// <summary>Writes the report file and sends its text; false when either fails.</summary>
        protected bool Send(Action<OPUS.BusinessLogic.ServiceChild2011.IService, string, string> save)
        {
            if (!Write(true)) return false;
            try
            {
                List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@ServiceID", (int)ExternalServiceImplemenatation.ExternalServiceTypeID.Child2011) };
                DataSet settings = DatabaseFactory.ExecuteDataSet("SELECT URL, Password FROM ExternalService INNER JOIN RegExternalService ON ExternalService.ExternalServiceGUID = RegExternalService.ExternalService_GUID WHERE ServiceID = @ServiceID", null, parameters);
                if (settings.Tables.Count == 0 || settings.Tables[0].Rows.Count == 0) return false;
                DataRow row = settings.Tables[0].Rows[0];
                ChannelFactory<OPUS.BusinessLogic.ServiceChild2011.IService> factory = new ChannelFactory<OPUS.BusinessLogic.ServiceChild2011.IService>(new BasicHttpBinding(), new EndpointAddress(Convert.ToString(row["URL"])));
                try
                {
                    save(factory.CreateChannel(), File.ReadAllText(_pathToFile), Convert.ToString(row["Password"]));
                }
                finally
                {
                    factory.Abort();
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }

    /// <summary>The dental health (US) report of the period.</summary>
    public class Child2011USXmlGenerator : Child2011XmlGenerator
    {
        public Child2011USXmlGenerator(DataSet ds, string pathToFile, string schemaName, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString) { }

        public bool SendReport(DateTime periodStart, DateTime periodEnd)
        {
            PeriodStart = periodStart;
            PeriodEnd = periodEnd;
            return Send((service, xml, password) => service.SavePatientCareData(xml, password));
        }
    }

    /// <summary>The epidemiological (EPI) report: every gathered row.</summary>
    public class Child2011EPIXmlGenerator : Child2011XmlGenerator
    {
        public Child2011EPIXmlGenerator(DataSet ds, string pathToFile, string schemaName, string pathToSchemaFileAsString)
            : base(ds, pathToFile, schemaName, pathToSchemaFileAsString) { }

        public bool SendReport()
        {
            return Send((service, xml, password) => service.SaveEpiData(xml, password));
        }
    }
}
