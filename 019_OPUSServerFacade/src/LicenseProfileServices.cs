/*
 * Holds lazily created data-access and service objects for license-profile work. Each protected
 * virtual property creates its object on first get and stores it in the matching backing field. On
 * every get it then refreshes the object with the current login: the Facade and the two services
 * objects get LoginInfo assigned, while the fetchers are passed to the inherited IniDataAccessor.
 * Setters replace the stored instance, so a derived class can supply its own object, which is
 * still refreshed on its next get.
 */
using System;
using System.Data;
using OPUS.DataAccess.Internal;
using OPUS.DataAccess.General;
using System.Data.SqlClient;


namespace OPUS.Server.Facade
{
    /// <summary>
    /// Derives from BaseServices, which provides the LoginInfo and IniDataAccessor used by the
    /// properties below.
    /// </summary>
    public class LicenseProfileServices : BaseServices
    {
        /// <summary>
        /// Backing fields for the properties below. Each stays null until its property is first
        /// read, and because the getter creates the object when the field is null, the getters
        /// never return null.
        /// </summary>
        private LicenseProfileFetcher _objDBLicenseProfileFet;
        private LicenseProfileXmlServices _objLicenseProfileXmlServices;
        private PermissionIntServices _objPermissionIntServices;
        private BusinessFetcher _objDBBusinessFet;
        private EmployeeFetcher _objDBEmployeeFet;
        private OPUS.DataAccess.Internal.Facade _objFacade;
        private LicenseProfileXmlFetcher _objDBLicenseProfileXmlFet;
        private PermissionFetcher _objDBPermissionFet;
        private RegSettingFetcher _objDBRegSettingFet;

        public LicenseProfileServices()
        {

        }

        /// <summary>
        /// A protected Data Access Object Facade for the LicenseProfile.
        /// </summary>

        protected virtual OPUS.DataAccess.Internal.Facade objFacade
        {
            get
            {
                // The object is created only when the field is null, so an instance supplied
                // through the setter is kept. Setting null makes the next get build a fresh one.
                if (_objFacade == null)
                {
                    _objFacade = new OPUS.DataAccess.Internal.Facade();
                }
                // LoginInfo is copied on every get, not only at creation, so the cached Facade
                // carries the login current at the moment of access even if LoginInfo changed
                // after it was built.
                _objFacade.LoginInfo = LoginInfo;
                return _objFacade;
            }
            set
            {
                // Stores the given instance without touching its LoginInfo; the next get assigns
                // it.
                _objFacade = value;
            }
        }

        protected virtual RegSettingFetcher objDBRegSettingFet
        {
            get
            {
                if (_objDBRegSettingFet == null)
                {
                    _objDBRegSettingFet = new RegSettingFetcher();
                }
                // Every get passes the cached fetcher through IniDataAccessor again; this is the
                // fetcher counterpart of the LoginInfo copy in the Facade getter.
                this.IniDataAccessor(_objDBRegSettingFet);
                return _objDBRegSettingFet;
            }
            set
            {
                _objDBRegSettingFet = value;
            }
        }

        protected virtual PermissionFetcher objDBPermissionFet
        {
            get
            {
                if (_objDBPermissionFet == null)
                {
                    _objDBPermissionFet = new PermissionFetcher();
                }
                this.IniDataAccessor(_objDBPermissionFet);
                return _objDBPermissionFet;
            }
            set
            {
                _objDBPermissionFet = value;
            }
        }

        protected virtual LicenseProfileXmlFetcher objDBLicenseProfileXmlFet
        {
            get
            {
                if (_objDBLicenseProfileXmlFet == null)
                {
                    _objDBLicenseProfileXmlFet = new LicenseProfileXmlFetcher();
                }
                this.IniDataAccessor(_objDBLicenseProfileXmlFet);
                return _objDBLicenseProfileXmlFet;
            }
            set
            {
                _objDBLicenseProfileXmlFet = value;
            }
        }

        protected virtual EmployeeFetcher objDBEmployeeFet
        {
            get
            {
                if (_objDBEmployeeFet == null)
                {
                    _objDBEmployeeFet = new EmployeeFetcher();
                }
                this.IniDataAccessor(_objDBEmployeeFet);
                return _objDBEmployeeFet;
            }
            set
            {
                _objDBEmployeeFet = value;
            }
        }

        protected virtual BusinessFetcher objDBBusinessFet
        {
            get
            {
                if (_objDBBusinessFet == null)
                {
                    _objDBBusinessFet = new BusinessFetcher();
                }
                this.IniDataAccessor(_objDBBusinessFet);
                return _objDBBusinessFet;
            }
            set
            {
                _objDBBusinessFet = value;
            }
        }

        /// <summary>
        /// A protected Data Access Object for the LicenseProfile
        /// </summary>
        /// 
        protected virtual LicenseProfileFetcher objDBLicenseProfileFet
        {
            get
            {
                if (_objDBLicenseProfileFet == null)
                {
                    _objDBLicenseProfileFet = new LicenseProfileFetcher();
                }
                // The license profile fetcher follows the same create-once,
                // initialize-on-every-get rule. A fetcher replaced through the setter is
                // initialized the same way on its next read.
                this.IniDataAccessor(_objDBLicenseProfileFet);
                return _objDBLicenseProfileFet;
            }
            set
            {
                _objDBLicenseProfileFet = value;
            }
        }


        //**
        // * A protected Data Access Object for the PermissionInt
        // *
        // * @return the ObjPermissionIntServices
        // 

        protected virtual PermissionIntServices objPermissionIntServices
        {
            get
            {
                if (_objPermissionIntServices == null)
                {
                    _objPermissionIntServices = new PermissionIntServices();
                }
                // As with the Facade, LoginInfo is reassigned on each get, so a cached
                // PermissionIntServices follows the current login.
                _objPermissionIntServices.LoginInfo = this.LoginInfo;
                return _objPermissionIntServices;
            }
            set
            {
                _objPermissionIntServices = value;
            }
        }

        /// <summary>
        /// A protected Data Access Object for the LicenseProfileXml
        /// </summary>

        protected virtual LicenseProfileXmlServices objLicenseProfileXmlServices
        {
            get
            {
                if (_objLicenseProfileXmlServices == null)
                {
                    _objLicenseProfileXmlServices = new LicenseProfileXmlServices();
                }
                // The same rule applies to LicenseProfileXmlServices: it is reused after first
                // creation, with LoginInfo refreshed each time it is read.
                _objLicenseProfileXmlServices.LoginInfo = this.LoginInfo;
                return _objLicenseProfileXmlServices;
            }
            set
            {
                _objLicenseProfileXmlServices = value;
            }
        }


        public virtual DataSet GetLicenseProfileByPatient(int patientID)
        {
            return null;
        }


        public virtual DataSet GetCurrentLicenseProfileXml(int licenceProfileID)
        {
            return null;
        }
    }
}
