/*
 * Turns a command string made of '&'-joined key=value pairs into typed values and checks them
 * before use. ParseCommand strips quotes, spaces and the "opus:" and "command=" markers, then
 * reads each key with a typed getter. ValidateCommand runs the checks in a fixed order and stops
 * at the first failure, showing one information message. It checks the function against the
 * whitelists and the current country, the ids and guids, the payment parameter pair, the required
 * patient, and that the customer, business and employee exist on the back end. SaveCommandFile
 * stores a command in a temp file named from its server and database, and ReadCommandFile reads
 * that file back and deletes it.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Windows.Forms;
using System.Data;
using System.IO;
using OPUS.BusinessLogic;
using static OPUS.BusinessLogic.Facade;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Main;

namespace OPUS.UI.Main
{
    public class ElderixBridge
    {
        /// <summary>
        /// Provider-side payment parameters. A valid parameters value holds exactly one of these
        /// plus one of the customer-side names.
        /// </summary>
        private static List<string> _paymentParametersProvider = new List<string> 
        {
            "ThisProvider",
            "AllProviders",
            "ActiveOrganization"
        };

        /// <summary>
        /// Customer-side payment parameters, matched case-insensitively against the parts of the
        /// parameters value in ArePaymentParametersSupported.
        /// </summary>
        private static List<string> _paymentParametersCustomer = new List<string> 
        {
            "ThisPatient",
            "AllPatients",
            "PatientInvoice",
            "AllInvoices"
        };

        /// <summary>
        /// Functions that ValidateCommand rejects unless the command carries a customerId other
        /// than 0. Together with the next list, this makes up the set of supported function names.
        /// </summary>
        private static List<string> _functionRequiringPatientId = new List<string> 
        {
            "Appointments",
            "CardPayment",
            "CashPayment",
            "CommunicationDocument",
            "CommunicationTemplate",
            "CommunicationTemplatesEdit",
            "CommunicationTemplates",
            "DentalJournalPrintout",
            "Epicrisis",
            "EpicrisisEndodontics",
            "EpicrisisGeneral",
            "EpicrisisParodBarGraph",
            "EpicrisisParodVisibleTeeth",
            "EpicrisisReceived",
            "EpicrisisSurgery",
            "EpicrisisTrauma",
            "Epidemiology",
            "EPrescriptionNew",
            "EPrescriptionHistory",
            "ExaminationAndTreatmentRecommendations",
            "ExportPatient",
            "ExternalRemitanceResponse",
            "GetReferal",
            "Invoicing",
            "MirrorCustomer",
            "NewDeviation",
            "OpenDeviation",
            "PerioChart",
            "PerioChartNew",
            "PerioChartSelected",
            "PersonalRecordsCollectedPrintout",
            "Prescription",
            "PrintReceiptOrInvoice",
            "PrintReceiptOrInvoiceDetailed",
            "ReceivedReferal",
            "SendEmail",
            "SendReferal",
            "Xray",
            "XrayStart"
        };

        /// <summary>
        /// Supported functions that may run with customerId 0 or with no customerId at all.
        /// </summary>
        private static List<string> _functionsWithoutPatientId = new List<string> 
        {
           "AboutOpusDental",
           "AccountingSoftware",
           "ActivityEventLog",
           "ActivityLogging",
           "AppointmentBookTexts",
           "AppointmentStatistics",
           "AuthorizationAssignment",
           "CheckoutDiary",
           "CompanyInformation",
           "CountyStatistics",
           "DentalRecordStatistics",
           "DeviationStatistics",
           "EditTemplates",
           "EconomicAppBookStatistics",
           "ExportArchiveQuery",
           "ExportDentiGroup",
           "ExtendedPatientCategories",
           "ExternalService",
           "EmailHistory",
           "ImportPatient",
           "ExportedInvoiceHistory",
           "Logout",
           "MaterialRegister",
           "MirrorProvider",
           "NewRecallCards",
           "PatientLoyalty",
           "PatientMedicines",
           "PatientStatistics",
           "PaymentExport",
           "PaymentPlan",
           "PaymentReminder",
           "PaymentOverview",
           "PredefinedBookings",
           "PredefinedPreblock",
           "PredefinedMacros",
           "PredefinedRecordTexts",
           "Pricelist",
           "PrinterSettings",
           "PrintPatientLetter",
           "ReadFile",
           "ReaderReports",
           "RecallCardsHistory",
           "ResourceManager",
           "RegistrationCard",
           "ReferalsEpicrisesReport",
           "SmsInformation",
           "SmsSettings",
           "SortPricelists",
           "StatisticsForCancelledOrAbsentee",
           "TurnoverOverview",
           "UnpaidReceivable",
           "WorkingScheduler"
        };

        /// <summary>
        /// Functions IsFunctionBlockedByCountry rejects when the app country is Norway; both also
        /// appear in the patient-required list.
        /// </summary>
        private static List<string> _onlySwedishFunction = new List<string>
        {
            "EPrescriptionNew",
            "EPrescriptionHistory"
        };

        /// <summary>
        /// Empty, so in Sweden no function is blocked by country.
        /// </summary>
        private static List<string> _onlyNorwegianFunction = new List<string>();


        /// <summary>
        /// Compares with OrdinalIgnoreCase, so "xray" matches "Xray"; a null function matches
        /// nothing.
        /// </summary>
        private bool FunctionExistsInList(List<string> functionList, string function)
        {
            return functionList.FindIndex(e => e.Equals(function, StringComparison.OrdinalIgnoreCase)) != -1;
        }

        private bool IsPatientIdRequired(string function)
        {
            return FunctionExistsInList(_functionRequiringPatientId, function);
        }

        /// <summary>
        /// Only Sweden and Norway are checked; for any other country value this returns false and
        /// nothing is blocked.
        /// </summary>
        private bool IsFunctionBlockedByCountry(string function)
        {
            OpusCountry country = OpusGlobal.Instance().App.Country;
            if (country == OpusCountry.Sweden)
            {
                if (FunctionExistsInList(_onlyNorwegianFunction, function))
                {
                    return true;
                }
            }
            else if (country == OpusCountry.Norway)
            {
                if (FunctionExistsInList(_onlySwedishFunction, function))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The country check runs first, so "EPrescriptionNew" in Norway is unsupported even though
        /// it is whitelisted. A missing function key reaches this as an empty string and is
        /// rejected because it is in neither list.
        /// </summary>
        private bool IsFunctionSupported(string function)
        {
            if (IsFunctionBlockedByCountry(function))
            {
                return false;
            }

            // A new combined list is built on each call, so the two static lists stay unchanged.
            List<string> tempFunctionList = new List<string>();
            tempFunctionList.AddRange(_functionRequiringPatientId);
            tempFunctionList.AddRange(_functionsWithoutPatientId);
            return FunctionExistsInList(tempFunctionList, function);
        }

        /// <summary>
        /// Needs exactly two ';'-separated parts, one provider name and one customer name, in
        /// either order. "ThisProvider;AllInvoices" passes, while "ThisProvider;AllProviders",
        /// "ThisPatient" and "ThisProvider;AllInvoices;" (three parts) fail.
        /// </summary>
        public bool ArePaymentParametersSupported(string paramters)
        {
            List<string> list = new List<string>(paramters.Split(';'));
            if (list.Count != 2)
            {
                return false;
            }

            bool foundProviderParameter = false;
            foreach (string param in list)
            {
                if (FunctionExistsInList(_paymentParametersProvider, param))
                {
                    foundProviderParameter = true;
                }
            }

            bool foundCustomerParameter = false;
            foreach (string param in list)
            {
                if (FunctionExistsInList(_paymentParametersCustomer, param))
                {
                    foundCustomerParameter = true;
                }
            }

            return foundProviderParameter && foundCustomerParameter;
        }

        /// <summary>
        /// Removes every occurrence of these markers, not only a leading one, and removes spaces
        /// inside values as well. "opus:command=function=Xray&amp;customerId=5" becomes
        /// ["function=Xray", "customerId=5"]. Spaces encoded as %20 or '+' survive here and are
        /// restored later by UrlDecode for server and title.
        /// </summary>
        private List<string> PrepareCommand(string command)
        {
            command = command.Replace("command=", string.Empty);
            command = command.Replace(" ", string.Empty);
            command = command.Replace("\"", string.Empty);
            command = command.Replace("'", string.Empty);
            // "command=" is removed before "opus:", so the combined prefix "opus:command="
            // disappears in two steps.
            command = command.Replace("opus:", string.Empty);

            List<string> ret = new List<string>(command.Split('&'));
            return ret;
        }

        /// <summary>
        /// Keys match case-sensitively and the first matching pair wins. The value is only the text
        /// between the first and second '=', and a missing key gives an empty string.
        /// </summary>
        private string GetStringFromCommand(string stringToFind, List<string> lines)
        {
            foreach (string l in lines)
            {
                string[] curLine = l.Split('=');
                if (curLine[0] == stringToFind)
                {
                    return curLine[1].Trim();
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// A missing key gives 0, which CustomerExists treats as "no customer given". int.TryParse
        /// writes 0 when parsing fails, so an unparsable value also gives 0, and negative results
        /// come only from text such as "-3".
        /// </summary>
        private int GetIntFromCommand(string stringToFind, List<string> lines)
        {
            foreach (string l in lines)
            {
                string[] curLine = l.Split('=');
                if (curLine[0] == stringToFind)
                {
                    int convertedValue = -1;
                    int.TryParse(curLine[1].Trim(), out convertedValue);
                    return convertedValue;
                }
            }

            return 0;
        }


        /// <summary>
        /// All or nothing: "ids=1;2;3" gives [1,2,3], but "ids=1;x" or an empty "ids=" makes
        /// int.Parse throw and returns an empty list. ValidateCommand then rejects it.
        /// </summary>
        private List<int> GetIntListFromCommand(string stringToFind, List<string> lines)
        {
            foreach (string l in lines)
            {
                string[] curLine = l.Split('=');
                if (curLine[0] == stringToFind)
                {
                    string[] ids = curLine[1].Trim().Split(';');
                    try
                    {
                        List<int> intList = new List<int>();
                        foreach (string id in ids)
                        {
                            intList.Add(int.Parse(id));
                        }

                        return intList;
                    }
                    catch
                    {
                        return new List<int>();
                    }
                }
            }
            return new List<int>();
        }

        /// <summary>
        /// Unlike the int version, this skips bad entries one by one. "guids=&lt;valid
        /// guid&gt;;junk" keeps the single valid Guid, and an all-zero Guid is dropped like an
        /// unparsable one.
        /// </summary>
        private List<Guid> GetGuidListFromCommand(string stringToFind, List<string> lines)
        {
            foreach (string l in lines)
            {
                string[] curLine = l.Split('=');
                if (curLine[0] == stringToFind)
                {
                    string[] ids = curLine[1].Trim().Split(';');
                    try
                    {
                        List<Guid> intList = new List<Guid>();
                        foreach (string id in ids)
                        {
                            Guid parsedGuid = new Guid();
                            Guid.TryParse(id, out parsedGuid);
                            if (parsedGuid != new Guid())
                            {
                                intList.Add(parsedGuid);
                            }
                        }

                        return intList;
                    }
                    catch
                    {
                        return new List<Guid>();
                    }
                }
            }

            return new List<Guid>();
        }

        /// <summary>
        /// customerId 0 passes without a back-end call, so customer is optional. Any positive id
        /// must return exactly one row in the "Customer" table.
        /// </summary>
        private bool CustomerExists(int customerId)
        {
            if (customerId < 0)
            {
                return false;
            }

            // When we don't have a customerId (=0) we are not changing customer.
            if (customerId == 0)
            {
                return true;
            }

            DataSet customerDataSet = OpusGlobal.Instance().MainWebService.GetCustomerByID(customerId);
            return customerDataSet.Tables["Customer"].Rows.Count == 1;
        }

        /// <summary>
        /// Unlike the customer check, 0 fails here, so every accepted command must name a business
        /// that returns exactly one "Business" row.
        /// </summary>
        private bool BusinessExists(int businessId)
        {
            if (businessId <= 0)
            {
                return false;
            }

            DataSet businessDataSet = OpusGlobal.Instance().MainWebService.GetBusinessByID(businessId);
            return businessDataSet.Tables["Business"].Rows.Count == 1;
        }

        /// <summary>
        /// Like the business check, 0 or below fails, so an employeeId is mandatory and must give
        /// exactly one "Employee" row.
        /// </summary>
        private bool EmployeeExists(int employeeId)
        {
            if (employeeId <= 0)
            {
                return false;
            }

            DataSet employeeDataSet = EmployeeManagement.GetEmployeeById(employeeId);
            return employeeDataSet.Tables["Employee"].Rows.Count == 1;
        }

        /// <summary>
        /// Only server and title are URL-decoded; database is used as written. Keys absent from the
        /// command get their getter's default: 0, an empty string or an empty list.
        /// </summary>
        void ParseCommand(string command, out int customerId, out int businessId, out int employeeId, out string function, out List<int> ids, out string parameters, out List<Guid> guids, out string server, out string database, out string title)
        {
            List<string> lines = PrepareCommand(command);

            customerId = GetIntFromCommand("customerId", lines);
            businessId = GetIntFromCommand("businessId", lines);
            employeeId = GetIntFromCommand("employeeId", lines);
            function = GetStringFromCommand("function", lines);
            ids = GetIntListFromCommand("ids", lines);
            parameters = GetStringFromCommand("parameters", lines);
            guids = GetGuidListFromCommand("guids", lines);
            server = HttpUtility.UrlDecode(GetStringFromCommand("server", lines));
            database = GetStringFromCommand("database", lines);
            title = HttpUtility.UrlDecode(GetStringFromCommand("title", lines));
        }


        /// <summary>
        /// Each invalid file-name character becomes "_" on its own, so two invalid characters in a
        /// row give "__".
        /// </summary>
        private string ReplaceInvalidChars(string filename)
        {
            return string.Join("_", filename.Split(Path.GetInvalidFileNameChars()));
        }

        /// <summary>
        /// Case-insensitive equality, so "xray" and "XRAY" both match "Xray".
        /// </summary>
        public bool IsFunctionFound(string elderixFunction, string functionName)
        {
            return elderixFunction.ToLower() == functionName.ToLower();
        }

        /// <summary>
        /// A substring search, not a match on ';'-separated parts. "AllInvoices;ThisProvider"
        /// contains "ThisProvider", and a shorter name such as "Provider" would also match it.
        /// </summary>
        public bool IsParameterSet(string elderixParameters, string parameterName)
        {
            elderixParameters = elderixParameters.ToLower();
            return elderixParameters.IndexOf(parameterName.ToLower()) != -1;
        }

        /// <summary>
        /// Runs the full parse and discards everything except server and database, so it needs no
        /// back-end access.
        /// </summary>
        public void GetServerAndDatabase(string command, out string server, out string database)
        {
            int customerId;
            int businessId;
            int employeeId;
            string function;
            List<int> ids;
            string parameters;
            string title;
            List<Guid> guids;
            ParseCommand(command, out customerId, out businessId, out employeeId, out function, out ids, out parameters, out guids, out server, out database, out title);
        }

        /// <summary>
        /// Each check shows its own message and returns false. The out values are filled by the
        /// parse even when validation fails.
        /// </summary>
        public bool ValidateCommand(string command, out int customerId, out int businessId, out int employeeId, out string function, out List<int> ids, out string parameters, out List<Guid> guids, out string server, out string database, out string title)
        {
            ParseCommand(command, out customerId, out businessId, out employeeId, out function, out ids, out parameters, out guids, out server, out database, out title);

            if (!IsFunctionSupported(function))
            {
                UserMessage.ShowInformation(string.Format(Resources.ElderixBridge_CommandNotSupported, function));
                return false;
            }

            // This searches the raw command, so it only fires when ids or guids follow an '&'. A
            // key that was present but yielded no usable values is then rejected rather than
            // treated as absent.
            if ((command.IndexOf("&ids") != -1 && ids.Count == 0) || (command.IndexOf("&guids") != -1 && guids.Count == 0))
            {
                UserMessage.ShowInformation(Resources.ElderixBridge_CommandContainsInvalidIds);
                return false;
            }

            if (!string.IsNullOrEmpty(parameters) && !ArePaymentParametersSupported(parameters))
            {
                UserMessage.ShowInformation(string.Format(Resources.ElderixBridge_ParameterNotSupported, parameters));
                return false;
            }

            // The ids check above has already run, so the 0 added below is reached only when no
            // ids were given at all.
            if (IsFunctionFound(function, "Xray"))
            {
                if (ids.Count == 0)
                {
                    //Xray requires an Id but since seems like a first Xray exam has no Id, we can use value 0.
                    ids.Add(0);
                }
            }

            // These two functions are in the list that needs no patient, yet with the ThisProvider
            // parameter they still demand a customerId other than 0.
            if (IsFunctionFound(function, "PaymentPlan")
                || IsFunctionFound(function, "PaymentReminder"))
            {
                if (IsParameterSet(parameters, "ThisProvider")
                    && customerId == 0)
                {
                    UserMessage.ShowInformation(string.Format(Resources.ElderixBridge_CommandRequiresCustomerId, function));
                    return false;
                }
            }

            // customerId 0 here means the key was missing or unparsable; IsPatientIdRequired uses
            // the same case-insensitive lookup as the whitelist.
            if (customerId == 0 && IsPatientIdRequired(function))
            {
                UserMessage.ShowInformation(string.Format(Resources.ElderixBridge_CommandRequiresCustomerId, function));
                return false;
            }

            // The existence checks run after all the local checks, so back-end lookups happen only
            // for commands that are otherwise well formed. They run customer, then business, then
            // employee, and the first missing one is the one reported.
            if (!CustomerExists(customerId))
            {
                UserMessage.ShowInformation(Resources.ElderixBridge_CustomerNotFound);
                return false;
            }

            if (!BusinessExists(businessId))
            {
                UserMessage.ShowInformation(Resources.ElderixBridge_BusinessNotFound);
                return false;
            }

            if (!EmployeeExists(employeeId))
            {
                UserMessage.ShowInformation(Resources.ElderixBride_EmployeeNotFound);
                return false;
            }

            return true;
        }


        /// <summary>
        /// E.g. server "srv\inst" and database "db" give "elderixCommand_srv_inst_db.txt" in the user
        /// temp folder. The same server and database always map to the same file, so a newer
        /// command replaces an older one.
        /// </summary>
        public string GetCommandFilename(string server, string database, out string tempFolder, out string fullPath)
        {
            // Both the directory and the full path come back through out parameters, while the
            // return value is the bare file name.
            tempFolder = Path.GetTempPath().ToString();
            server = ReplaceInvalidChars(server);
            database = ReplaceInvalidChars(database);
            string filename = "elderixCommand_" + server + "_" + database + ".txt";
            fullPath = Path.Combine(tempFolder, filename);

            return filename;
        }

        /// <summary>
        /// Server and database are read with the same parse as validation, so a command missing
        /// both still maps to one shared file name. File.Delete does nothing when the file is
        /// absent, and WriteAllText then creates the file or overwrites it.
        /// </summary>
        public void SaveCommandFile(string command)
        {
            string server = string.Empty;
            string database = string.Empty;
            GetServerAndDatabase(command, out server, out database);
            string tempFolder;
            string fullPath;
            GetCommandFilename(server, database, out tempFolder, out fullPath);
            File.Delete(fullPath);
            File.WriteAllText(fullPath, command);
        }

        /// <summary>
        /// Reading consumes the command: the file is deleted right after reading, so a second read
        /// of the same name throws FileNotFoundException from File.ReadAllText.
        /// </summary>
        public string ReadCommandFile(string filename)
        {
            string command = File.ReadAllText(filename);
            File.Delete(filename);
            return command;
        }

    }
}
