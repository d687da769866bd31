/*
 * Reads the URL of external service 13 from the main web service. It downloads today's lists of
 * municipalities or districts as JSON and turns each list into a DataTable with code and name
 * columns. It then checks whether an eight-character area code exists and builds its description.
 * A failed download sets an error flag that makes every later lookup on the same instance return
 * null. A missing URL shows a warning from the constructor.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using OPUS.UI.General;

namespace OPUS.UI.Main.Helper
{
    public class Ssb
    {
        /// <summary>
        /// Stays empty unless the constructor finds exactly one service row with a non-blank URL;
        /// while empty, every lookup returns null.
        /// </summary>
        private string _ssbUrl = string.Empty;
        /// <summary>
        /// Set by any failed download and never reset, so after one failure the instance gives only
        /// null lookups.
        /// </summary>
        private bool _ssbError = false;
        public bool ServiceWarning = false;

        public Ssb()
        {
            DataSet dataSetTmp = OPUS.Global.OpusGlobal.Instance().MainWebService.GetExternalServices();
            short externalServiceId = 13; //SSB
            DataRow[] externalService = dataSetTmp.Tables["ExternalService"].Select("ServiceID = " + externalServiceId);

            // No matching row, more than one, or a blank URL all lead to the warning.
            if (externalService.Length == 1 && !string.IsNullOrWhiteSpace(externalService[0]["URL"].ToString()))
            {
                _ssbUrl = externalService[0]["URL"].ToString();
            }
            else
            {
                WarningSSBSettings();
            }
        }

        private string DownloadJsonData(string uri)
        {
            try
            {
                // UTF-8 decoding keeps non-ASCII names intact in the returned string.
                using (WebClient client = new WebClient() { Encoding = System.Text.Encoding.UTF8 })
                {
                    client.Headers.Add(HttpRequestHeader.Accept, "application/json");
                    return client.DownloadString(uri);
                }
            }
            catch
            {
                // The empty string returned here makes the JSON conversion return null.
                _ssbError = true;
                return string.Empty;
            }
        }

        private DataTable JsonStringToMunicipalityDataTable(string jsonString)
        {
            if (string.IsNullOrEmpty(jsonString))
            {
                return null;
            }
            // Expects a top-level object with a "codes" array of objects.
            dynamic jsonObject = JsonConvert.DeserializeObject(jsonString);
            dynamic codes = jsonObject["codes"];

            DataTable dataTableResult = new DataTable();
            dataTableResult.Columns.Add("code", typeof(string));
            dataTableResult.Columns.Add("name", typeof(string));

            // Each code object is turned back into JSON text and split by hand on commas once the
            // braces are removed; a field that throws while being parsed is skipped by the empty
            // catch.
            foreach (var code in codes)
            {
                string cod = Convert.ToString(code);
                string[] fields = cod
                    .Replace("{", "")
                    .Replace("}", "")
                    .Split(',');

                DataRow dataRow = dataTableResult.NewRow();
                string municipalityCode = string.Empty;

                foreach (string field in fields)
                {
                    try
                    {
                        var position = field.IndexOf(":");
                        var fieldName = field.Substring(0, position - 1).Replace("\"", "").Trim();

                        // Only the "code" and "name" keys are kept; all other keys are ignored.
                        if (dataTableResult.Columns.Contains(fieldName))
                        {
                            var fieldValue = field.Substring(position + 1).Replace("\"", "").Trim();

                            if (fieldName.Equals("code"))
                            {
                                // The name prefix is taken from the code, so "code" must come
                                // before "name" in the object; e.g. district code "03010101" gives
                                // prefix "0101", while a four-character municipality code is used
                                // whole.
                                if (fieldValue.Length > 4)
                                {
                                    municipalityCode = fieldValue.Substring(4, 4);
                                }
                                else
                                {
                                    municipalityCode = fieldValue;
                                }
                                dataRow[fieldName] = fieldValue;
                            }
                            else
                            {
                                // The prefix, as in "0301 - North", is 7 characters for a
                                // four-character prefix, which is what
                                // GetAnnouncementAreaDescription strips off.
                                dataRow[fieldName] = municipalityCode + " - " + fieldValue;
                            }
                        }
                    }
                    catch (Exception)
                    { }
                }

                dataTableResult.Rows.Add(dataRow);
            }

            return dataTableResult;
        }

        public DataTable GetDistricts(string municipalityCode)
        {
            if (string.IsNullOrEmpty(_ssbUrl) || _ssbError == true)
            {
                return null;
            }
            // The configured URL must end where a date can be appended directly. The district list
            // uses the same URL with each "131" replaced by "1", and the trailing "*" selects
            // codes starting with the municipality code.
            string urlTmp = _ssbUrl.Replace("131", "1");
            string json = DownloadJsonData(urlTmp + DateTime.Now.ToString("yyyy-MM-dd") + "&selectCodes=" + municipalityCode + "*"); //Only available districts at the current date
            return JsonStringToMunicipalityDataTable(json);
        }

        public DataTable GetMunicipalities()
        {
            if (string.IsNullOrEmpty(_ssbUrl) || _ssbError == true)
            {
                return null;
            }
            string json = DownloadJsonData(_ssbUrl + DateTime.Now.ToString("yyyy-MM-dd")); //Only available municipalities at the current date
            return JsonStringToMunicipalityDataTable(json);
        }

        public void WarningSSBSettings()
        {
            ServiceWarning = true;
            // The SSB settings is not the correct settings.
            UserMessage.ShowWarning(Main.Properties.Resources.frmPRIVILIXImportSettings_CheckSettingsExternalServiceSSB);
        }

        /// <summary>
        /// The area must be exactly 8 characters, and its first 4 are taken as the municipality
        /// code; it exists only when exactly one district row has that code. Each call downloads
        /// the district list again.
        /// </summary>
        public bool AnnouncementAreaExist(string area)
        {
            if (area.Length != 8)
            {
                return false;
            }
            else
            {
                return (GetDistrictRow(area) == null) ? false : true;
            }
        }

        private DataRow GetDistrictRow(string area)
        {
            string municipalityCode = area.Substring(0, 4);
            DataTable districts = GetDistricts(municipalityCode);
            if (districts == null)
            {
                return null;
            }
            // Single quotes are doubled so the area cannot break out of the DataTable filter
            // string.
            DataRow[] foundRows = districts.Select("Code = '" + area.Replace("'", "''") + "'");
            if (foundRows.Length == 1)
            {
                return foundRows[0];
            }
            return null;
        }

        private DataRow GetMunicipalityRow(string area)
        {
            string municipalityCode = area.Substring(0, 4);
            DataRow[] foundRows = GetMunicipalities().Select("Code = '" + municipalityCode.Replace("'", "''") + "'");
            if (foundRows.Length == 1)
            {
                return foundRows[0];
            }
            return null;
        }

        /// <summary>
        /// Downloads the district list twice and the municipality list once per call. The
        /// 7-character prefix is removed from both names; e.g. "0301 - North" and "0101 - Centre"
        /// give "North Centre".
        /// </summary>
        public string GetAnnouncementAreaDescription(string area)
        {
            if (AnnouncementAreaExist(area))
            {
                DataRow municipalityRow = GetMunicipalityRow(area);
                DataRow districtRow = GetDistrictRow(area);
                string municipalityName = municipalityRow.Field<string>("Name").Remove(0, 7);
                string districtName = districtRow.Field<string>("Name").Remove(0, 7);
                return (municipalityName + " " + districtName).Trim();
            }
            return string.Empty;
        }
    }
}
