/*
 * Writes XML text or an XML-serialized object to a timestamped file on each call, but only when a
 * database setting enables it. LogToFile reads that setting once and caches it in _logToFile for
 * the rest of the process. Every failure, including the setting lookup, is swallowed, so saving
 * never throws to the caller.
 */
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using System;
using System.Data;

namespace OPUS.BusinessLogic.Helpers
{
    public static class XMLSaveHelper
    {
        private static bool? _logToFile = null;

        private static string _logFolder = @"C:\OpusLogFiles\XML";

        public static void SaveXML(string serviceName, string xml)
        {
            try
            {
                if (!LogToFile())
                {
                    return;
                }

                CheckLogFolder();

                var fileName = GetFilename(serviceName);

                File.WriteAllText(fileName, xml);
            }
            catch
            {
                // Skip save
            }
        }


        public static void SaveToXML(string serviceName, object obj)
        {
            try
            {
                if (!LogToFile())
                {
                    return;
                }

                CheckLogFolder();

                var ser = new XmlSerializer(obj.GetType());

                using (var sw = new StringWriter())
                {
                    using (var writer = XmlWriter.Create(sw))
                    {
                        ser.Serialize(writer, obj);
                        
                        var fileName = GetFilename(serviceName);

                        File.WriteAllText(fileName, sw.ToString());
                    }
                }
            }
            catch
            {
                // Skip save
            }
        }

        private static string GetFilename(string serviceName)
        {
            // Names are stamped to the second and WriteAllText overwrites, so two saves for the
            // same service within one second keep only the later content.
            var fileName = Path.Combine(_logFolder, serviceName + "_" + DateTime.Now.ToString("yyyyMMddHHmmss") + ".xml");
            return fileName;
        }

        private static void CheckLogFolder()
        {
            if (!Directory.Exists(_logFolder))
            {
                Directory.CreateDirectory(_logFolder);
            }
        }

        private static bool LogToFile()
        {
            if (!_logToFile.HasValue)
            {
                var ds = DA.DatabaseFactory.ExecuteDataSet("SELECT DefaultValue FROM Setting WHERE SettingID = 435", null, null, null, 30, CommandType.Text);

                // Exactly one row is needed to enable logging; zero or several rows cache false.
                // If the value cannot be converted, the exception reaches the caller's catch with
                // the cache still unset, so the lookup is retried on the next save.
                if (ds.Tables[0].Rows.Count == 1)
                {
                    _logToFile = Convert.ToBoolean(ds.Tables[0].Rows[0]["DefaultValue"]);
                }
                else
                {
                    _logToFile = false;
                }
            }

            return _logToFile.Value;
        }
    }
}
