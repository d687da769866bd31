/*
 * Gives the business layer one static access point to its controllers. Some properties create
 * their controller on the first read and keep it in a static field, so every later caller shares
 * that instance and its state. The others construct a new controller on every read, so anything
 * set on one result is not seen by the next. Which behaviour a property has decides whether state
 * survives between calls, so changing it changes what callers observe.
 */
using OPUS.BusinessLogic.Controllers;

namespace OPUS.BusinessLogic
{
    public class Facade
    {
        #region Private fields
        /// <summary>
        /// The fields are static, so a cached controller lives for the whole process and is shared
        /// by every caller.
        /// </summary>
        private static ConnectionController cc;
        private static DentalController dentalLogic;
        private static FileController fc;
        private static MacroController mc;
        private static EconomyController ec;
        private static ExternalServicesController esc;
        private static ScheduleController sc;
        private static EmployeeController empMgm;
        private static CommunicationTemplateController ctc;
        private static RecipientController recipientController;
        private static EPrescriptionFiController _ePrescriptionFi;
        #endregion

        #region Properties

        /// <summary>
        /// Other classes read this shared controller too; the Navet wrapper takes its LoginInfo
        /// from here, so login state set on it is seen there.
        /// </summary>
        public static ConnectionController Connection
        {
            get
            {
                if (cc == null)
                    cc = new ConnectionController();
                return cc;
            }
        }
        public static DentalController Dental
        {
            get
            {
                if (dentalLogic == null)
                    dentalLogic = new DentalController();
                return dentalLogic;
            }
        }

        public static FileController FileManagement
        {
            get
            {
                if (fc == null)
                    fc = new FileController();
                return fc;
            }
        }

        public static MacroController Macro
        {
            get
            {
                if (mc == null)
                    mc = new MacroController();
                return mc;
            }
        }

        public static EconomyController Economy
        {
            get
            {
                if (ec == null)
                    ec = new EconomyController();
                return ec;
            }
        }

        public static ExternalServicesController ExternalServices
        {
            get
            {
                if (esc == null)
                    esc = new ExternalServicesController();
                return esc;
            }
        }

        public static EPrescriptionFiController EPrescriptionFi
        {
            get
            {
                if (_ePrescriptionFi == null) {
                    _ePrescriptionFi = new EPrescriptionFiController();
                }
                return _ePrescriptionFi;
            }
        }

        public static EmployeeController EmployeeManagement
        {
            get
            {
                if (empMgm == null)
                    empMgm = new EmployeeController();
                return empMgm;
            }
        }
        /// <summary>
        /// From here on each property returns a fresh controller on every read. Recipients is the
        /// exception and caches like the properties above.
        /// </summary>
        public static ScheduleController Schedule
        {
            get 
            { 
                return new ScheduleController();
            }
        }
        public static ExternalMessageController ExternalMessages
        {
            get
            {
                return new ExternalMessageController();
                
            }
        }
        public static RemittanceController Remittance
        {
            get
            {
                return new RemittanceController();
            }
        }

        public static RemittanceResponseController RemittanceResponse
        {
            get
            {
                // Every controller handed out here is built with the same fixed false argument.
                return new RemittanceResponseController(false);
            }
        }

        public static CommunicationTemplateController CommunicationTemplateManagement
        {
            get
            {
                // Replaces the field on every read, so two reads return different controllers and
                // the field only holds the latest one.
                ctc = new CommunicationTemplateController();
                return ctc;
            }
        }
        public static DialogueController Dialogue
        {
            get
            {
                return new DialogueController();
            }
        }        
        public static ESchedulerController EScheduler
        {
            get 
            {
                return new ESchedulerController();
            }
        }
        public static SettingController Settings
        {
            get 
            {
                return new SettingController();
            }
        }
        public static OnlineBookingController OnlineBookingServer
        {
            get
            {
                return new OnlineBookingController();
            }
        }    
        public static RecipientController Recipients
        {
            get
            {
                // Cached on the first read like the controllers at the top, so recipient state is
                // shared by all callers.
                if(recipientController == null)
                {
                    recipientController = new RecipientController();
                }
                return recipientController;
            }
        }

        public static JournalController Journal
        {
            get
            {
                return new JournalController();
            }
        }
        #endregion

    }
}
