/*
 * Finds the pay terminals linked to this computer, keeps their settings per business, and opens
 * one terminal driver for the business that is active when initialization runs.
 * InitAllPayTerminals is the entry point. It clears earlier state and asks
 * GetBusinessesNeedingTerminals for licensed, active businesses that have a link. It lets the
 * service connect each one, and for the rest it reads settings and builds the driver. The driver
 * is an IPayTerminal loaded from a wrapper DLL at run time, chosen by the physical terminal's
 * type, and wrapped in PayTerminal. CurrentPayTerminal then hands out that single shared instance
 * with the merchant number of the currently active business.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.IO;
using System.Runtime.Remoting;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.BusinessLogic.Interfaces;
using static OPUS.BusinessLogic.Entities.PayTerminalBase;
using OPUS.General;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.Main;
using Environment = System.Environment;

namespace OPUS.BusinessLogic.Controllers
{
    public class PayTerminalController
    {
        /// <summary>
        /// Settings keyed by business actor ID, holding only the businesses that the service did
        /// not connect during the last InitAllPayTerminals run.
        /// </summary>
        private Dictionary<int, PayTerminalSetting> _payTerminalSetting = new Dictionary<int, PayTerminalSetting>();

        /// <summary>
        /// Should always be updated after InitAllPayTerminals.
        /// If no terminal is connected for ActiveBusinessID then this should return null
        /// </summary>
        public PayTerminal CurrentPayTerminal
        {
            // Returns null when no settings are stored or the active business has none. Otherwise
            // it returns the one shared instance after overwriting its merchant number, so the
            // driver is still the one built for the business that was active during
            // initialization.
            get
            {
                if (_payTerminalSetting == null || _payTerminalSetting.Count == 0)
                    return null;

                int actorID = OpusInformation.ActiveBusiness_ActorID;
                if (_payTerminalSetting.ContainsKey(actorID))
                    return LoadPayTerminalInstance(_payTerminalSetting[actorID]);

                return null;
            }
        }

        /// <summary>
        /// The only driver instance held. It is created only while this field is null, and
        /// ClearPayTerminalInstances closes it without dropping the reference, so a later run
        /// reuses and reopens the same object.
        /// </summary>
        private PayTerminal _terminalInstance;
        public void InitAllPayTerminals(IClassicService service, MainFetcher mainfetcher = null, PayTerminalFetcher payFetcher = null)
        {
            if (service == null)
                throw new ArgumentNullException(nameof(service));
            
            // Clearing first closes an opened terminal and empties the settings map, so each run
            // rebuilds the map from the database.
            ClearPayTerminalInstances();

            int activeComputerID = OpusInformation.ActiveComputer_ComputerID;
            List<int> businesses = GetBusinessesNeedingTerminals(activeComputerID, mainfetcher, payFetcher);
            foreach (int business in businesses)
            {
                // When the service reports that it connected this business itself, nothing is set
                // up locally: no setting is stored and no driver is built or opened for it.
                bool wasConnected = service.ConnectPayTerminalForBusiness(business);
                if (wasConnected)
                    continue;
                PayTerminalSetting setting = CreatePayTerminalSetting(business, activeComputerID, payFetcher);
                // Dictionary.Add throws if the same business ID comes twice in the list.
                if (setting != null)
                    _payTerminalSetting.Add(business, setting);
                // A driver is built only for the active business. CreatePayTerminal returns null
                // when no link exists or the wrapper cannot be loaded, and the opening step below
                // is then skipped.
                if (_terminalInstance == null && (OpusInformation.ActiveBusiness_ActorID == business))
                    _terminalInstance = CreatePayTerminal(business, activeComputerID, payFetcher);
                // Only an instance still Closed is opened. An instance left open from an
                // earlier pass is not reopened.
                if (_terminalInstance != null && _terminalInstance.State() == PayTerminalState.Closed)
                {
                    // An Open result of 0 leads to the checks below; any other result posts the
                    // resource warning about the configured terminal.
                    if (_terminalInstance.Open() == 0)
                    {
                        System.Windows.Forms.Application.DoEvents();

                        // Both checks can fire, so one failed open may post two warnings: one with
                        // the driver's error text and a general one when status or state is wrong.
                        if (_terminalInstance.getLastErrorCode() > 0)
                        {
                            MessageBroker.Instance().PostMessage(
                                this, new ShowWarningEventArgs($"Error connecting to pay terminal {_terminalInstance.getLastErrorText()}"), MessageQueues.GLOBAL);
                        }

                        if (_terminalInstance.Status() != opusPayTerminalResult.Success || _terminalInstance.State() != PayTerminalState.Opened)
                        {
                            MessageBroker.Instance().PostMessage(
                                this, new ShowWarningEventArgs("Error opening pay terminal"), MessageQueues.GLOBAL);
                        }
                    }
                    else
                    {
                        MessageBroker.Instance().PostMessage(this,
                            new ShowWarningEventArgs(Properties.Resources.PayTerminalController_ErrorConnectingToConfiguredPayTerminal),
                            MessageQueues.GLOBAL);
                    }
                }

            }
            
        }

        /// <summary>
        /// Intersects the businesses linked to this computer with the business rows flagged both
        /// ActiveLicense and Active. Example: linked businesses 3 and 7, with only 7 licensed and
        /// active, give [7]. The order follows the business rows, and any fetcher not passed in is
        /// created here.
        /// </summary>
        internal List<int> GetBusinessesNeedingTerminals(int activeComputerID, MainFetcher mainfetcher = null, PayTerminalFetcher TerminalFetcher = null)
        {
            if (TerminalFetcher == null)
                TerminalFetcher = new PayTerminalFetcher();
            
            // all terminals with this computer id
            List<int> businessIDs = TerminalFetcher.GetBusinessesWithPayTerminalsByComputerID(activeComputerID);
            if (businessIDs.Count == 0)
                return new List<int>();

            List<int> valid = new List<int>();
            if (mainfetcher == null)
                mainfetcher = new MainFetcher();

            DSControlFiller dataset = new DSControlFiller();
            var list = mainfetcher.GetMainDataControlFiller(dataset, "whatever").Business.AsEnumerable()
                                .Where(row => row.ActiveLicense && row.Active);
            foreach (var filler in list)
            {
                if (businessIDs.Contains(filler.ActorID))
                    valid.Add(filler.ActorID);
            }
            
            return valid;
        }

        /// <summary>
        /// Returns null when no driver was built; otherwise it sets the shared instance's merchant
        /// number from the setting, so every caller gets the same object with the last merchant
        /// number written.
        /// </summary>
        public PayTerminal LoadPayTerminalInstance(PayTerminalSetting pSetting)
        {
            // This will mean that no terminal was found
            if (_terminalInstance == null)
                return null;
            
            _terminalInstance.setMerchantNo(pSetting.MerchantNo);

            return _terminalInstance;
        }

        public void ClearPayTerminalInstances()
        {
            // A null map is replaced so that later Add calls work; only a terminal in the Opened
            // state is closed.
            if (_payTerminalSetting == null)
                _payTerminalSetting = new Dictionary<int, PayTerminalSetting>();
            if (_terminalInstance != null && _terminalInstance.State() == PayTerminalState.Opened)
                _terminalInstance.Close();
            _payTerminalSetting.Clear();
        }

        /// <summary>
        /// Might return null instance if there either was an error finding the PayTerminal,
        /// or the physical terminal is missing
        /// </summary>
        public static PayTerminal CreatePayTerminal(int businessID, int computerID, PayTerminalFetcher terminalFetcher = null)
        {
            // A null from ConfigurePayTerminal gives null, which InitAllPayTerminals treats as no
            // terminal.
            IPayTerminal terminal = ConfigurePayTerminal(businessID, computerID, terminalFetcher);
            if (terminal != null)
                return new PayTerminal(terminal);
            
            return null;
        }
        /// <summary>
        /// Reads the same logical and physical rows as ConfigurePayTerminal but copies the values
        /// into a PayTerminalSetting without loading any DLL. With no logical link (ID 0 or below)
        /// it returns a setting with default values, not null.
        /// </summary>
        public static PayTerminalSetting CreatePayTerminalSetting(int businessID, int computerID, PayTerminalFetcher terminalFetcher = null)
        {
            PayTerminalFetcher payFetcher = terminalFetcher;

            PayTerminalSetting settings = new PayTerminalSetting();

            if (payFetcher == null)
                payFetcher = new PayTerminalFetcher();

            DataRow rowPhys = null;
            DataRow rowLogical = null;

            int logicID = payFetcher.GetPayTerminalLinkLogicalID(businessID, computerID);
            if (logicID > 0)
            {
                DataSet dataset = payFetcher.GetPayTerminals();
                // Rows.Find searches by primary key, so both tables in the returned DataSet need
                // their keys set; the logical row's PTPhysicalID leads to the physical row.
                rowLogical = dataset.Tables["PayTerminalLogical"].Rows.Find(logicID);
                int phyID = rowLogical.Field<int>("PTPhysicalID");
                rowPhys = dataset.Tables["PayTerminalPhysical"].Rows.Find(phyID);

                if (settings != null)
                {
                    settings.TerminalIP = rowPhys["IPAddress"].ToString();
                    settings.TerminalName = rowPhys["TerminalID"].ToString();
                    settings.TerminalType = rowPhys.NotDBNull<PayTerminalTypes>("SupportedTermType");
                    settings.Mode = rowPhys.NotDBNull<TIDMode>("PTType");
                    settings.Brand = rowPhys["Brand"].ToString();
                    settings.Model = rowPhys["Model"].ToString();
                    settings.ComputerID = (int)rowPhys["ComputerID"];
                    settings.ManualPayment = Convert.ToBoolean(rowPhys["ManualPayment"]);
                    settings.MerchantNo = rowLogical["MerchantID"].ToString();
                    settings.LogicalID = (int)rowLogical["PTLogicalID"];
                }
            }

            return settings;
        }

        /// <summary>
        /// Resolves the business and computer to the logical row, then the physical row, and builds
        /// the driver from both; returns null when there is no link.
        /// </summary>
        private static IPayTerminal ConfigurePayTerminal(int businessID, int computerID, PayTerminalFetcher TerminalFetcher = null)
        {
            if (TerminalFetcher == null)
                TerminalFetcher = new PayTerminalFetcher();
            
            IPayTerminal terminal = null;

            DataRow rowLogical = null;
            int logicID = TerminalFetcher.GetPayTerminalLinkLogicalID(businessID, computerID);
            if (logicID > 0)
            {
                DataSet dataset = TerminalFetcher.GetPayTerminals();
                rowLogical = dataset.Tables["PayTerminalLogical"].Rows.Find(logicID);
                int phyID = rowLogical.Field<int>("PTPhysicalID");
                terminal = LoadValuesIntoIPayTerminal(dataset.Tables["PayTerminalPhysical"].Rows.Find(phyID), rowLogical);
            }

            return terminal;
        }

        /// <summary>
        /// Returns null when either row is missing. The physical row's SupportedTermType picks the
        /// wrapper, LateBindAssembly creates the driver, and only then are the row values copied
        /// onto it.
        /// </summary>
        private static IPayTerminal LoadValuesIntoIPayTerminal(DataRow rowPhys, DataRow rowLogical)
        {
            if (rowPhys == null || rowLogical == null)
                return null;

            IPayTerminal terminal = null;

            // get info about which BetalingsTerminal-DLL to use
            int type = ((int)rowPhys["SupportedTermType"]);
            // A known type gives a DLL path in the program folder and a type name of the form
            // Name.Name; an unknown type gives empty strings for both.
            string aFile = GetAssemblyFile(type);
            string aType = GetAssemblyTypeName(type);

            // create instance
            terminal = LateBindAssembly(aFile, aType);
            if (terminal != null)
            {
                // check if assembly file and type must the set from DB
                if (string.IsNullOrEmpty(aFile))
                {
                    aFile = rowPhys["WrapperPathName"].ToString();
                    aType = rowPhys["WrapperInterface"].ToString();
                }
                terminal.AssemblyFile = aFile;
                terminal.AssemblyTypeName = aType;
                terminal.TerminalIP = rowPhys["IPAddress"].ToString();
                terminal.ExtraID = rowPhys["ExtraID"].ToString();
                terminal.TerminalName = rowPhys["TerminalID"].ToString();
                terminal.TerminalType = rowPhys.NotDBNull<PayTerminalTypes>("SupportedTermType");
                terminal.Mode = rowPhys.NotDBNull<TIDMode>("PTType");
                terminal.Brand = rowPhys["Brand"].ToString();
                terminal.Model = rowPhys["Model"].ToString();
                terminal.ComputerID = (int)rowPhys["ComputerID"];
                terminal.ManualPayment = Convert.ToBoolean(rowPhys["ManualPayment"]);
                terminal.MerchantNo = rowLogical["MerchantID"].ToString();
                terminal.LogicalID = (int)rowLogical["PTLogicalID"];
            }

            return terminal;
        }

        /// <summary>
        /// Loads the assembly from the full path, creates the named type with its parameterless
        /// constructor, unwraps it and casts it to IPayTerminal. Any failure, such as a missing
        /// file or type or a type without that interface, is rethrown as OpusException with the
        /// original as inner exception.
        /// </summary>
        internal static IPayTerminal LateBindAssembly(string assemblyFile, string assemblyTypeName)
        {
            IPayTerminal terminal = null;

            try
            {
                // With either value empty nothing is loaded: a warning naming only the empty
                // values is posted with no sender, and null is returned.
                if (!string.IsNullOrEmpty(assemblyFile) && !string.IsNullOrEmpty(assemblyTypeName))
                {
                    ObjectHandle aInstance = Activator.CreateInstanceFrom(Path.GetFullPath(assemblyFile),
                        assemblyTypeName);
                    object oInstance = aInstance.Unwrap();
                    terminal = (IPayTerminal)oInstance;
                }
                else
                {
                    string s = "Følgende parametre må settes for å koble opp mot betalingsterminalen:\n";
                    if (string.IsNullOrEmpty(assemblyFile))
                        s += "   Sti og navn på biblioteksfil (dll) for den aktuelle betalingsterminalen\n      (f.eks. 'C:\\Programfiler\\BBS\\WrapperBBS.dll')\n";
					if (string.IsNullOrEmpty(assemblyTypeName))
                        s += "   Navn på benyttet grensesnitt i biblioteket\n      (f.eks. 'WrapperBBS.WrapperBBS')\n";
                    s += "Gå til konfigurasjonsdialogen og legg inn dette og prøv igjen";
                    MessageBroker.Instance().PostMessage(null, new ShowWarningEventArgs(s));
                }
            }
            catch (Exception ex)
            {
                throw new OpusException(ex.Message, ex);
            }

            return terminal;
        }

        /// <summary>
        /// Maps the six known PayTerminalTypes values to a wrapper base name; any other value gives
        /// an empty string, which both callers pass on unchanged.
        /// </summary>
        private static string GetWrapperName(int terminalType)
        {
            switch (terminalType)
            {
                case (int)PayTerminalTypes.ptBBS:
                    return "WrapperBBS";
                
                case (int)PayTerminalTypes.ptPoint:
                    return "WrapperPoint";
                
                case (int)PayTerminalTypes.ptVerifone:
                    return "WrapperVerifone";
                case (int)PayTerminalTypes.ptBelrirex:
                    return "WrapperBelrirex";
                case (int)PayTerminalTypes.ptWorldline:
                    return "WrapperWorldline";
                case (int)PayTerminalTypes.ptSwedbankPay:
                    return "WrapperSwedbankPay";
                default:
                    return "";
            }
        }

        private static string GetAssemblyTypeName(int terminalType)
        {
            string wrapperName = GetWrapperName(terminalType);
            if (!string.IsNullOrEmpty(wrapperName))
            {
                // Namespace and class share the wrapper name, e.g. "WrapperBelrirex" becomes
                // "WrapperBelrirex.WrapperBelrirex".
                wrapperName = wrapperName + "." + wrapperName;
            }
            
            return wrapperName;
        }
        
        private static string GetAssemblyFile(int terminalType)
        {
            string wrapperName = GetWrapperName(terminalType);
            // Example: ptVerifone gives WrapperVerifone.dll joined to
            // AppDomain.CurrentDomain.BaseDirectory.
            if (!string.IsNullOrEmpty(wrapperName))
            {
                // The wrappers are deployed beside the program.
                wrapperName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, wrapperName + ".dll");
            }
            return wrapperName;
            
        }
    }
}
