/*
 * Locates the Windows service named OPUSNHNSERVICE on a given computer and wraps it so callers can
 * read its status and start, pause, stop or send it a custom command. The constructor binds to the
 * service once, and every later call acts on that same controller. A separate method reads rows
 * from RegExternalService for a given GUID.
 */
using System;
using System.Collections.Generic;
using System.ServiceProcess;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.UI.Main
{
    public class OpusPrivilixServiceController
    {
        /// <summary>
        /// Holds the matched service, or a controller with no service name if the constructor's
        /// lookup found no match.
        /// </summary>
        private ServiceController _serviceController;
        private string _computer;

        public OpusPrivilixServiceController(string computer)
        {
            _computer = computer;
            _serviceController = new ServiceController();
            InitServiceController(computer);
        }

        internal string Computer
        {
            get
            {
                return _computer;
            }
        }
        /// <summary>
        /// Refreshes before reading so the status is current, and reports any failure, such as an
        /// unbound or unreachable service, as Stopped.
        /// </summary>
        internal ServiceControllerStatus Status
        {
            get
            {
                try
                {
                    _serviceController.Refresh();
                    return _serviceController.Status;
                }
                catch
                {
                    
                    return ServiceControllerStatus.Stopped;
                }
            }
        } 
        internal string ServiceName
        {
            get
            {
                return _serviceController.ServiceName.ToString();
            }
        }

        /// <summary>
        /// Compares names in upper case, so any casing of OPUSNHNSERVICE matches, and stops at the
        /// first match; with no match the field is left unchanged.
        /// </summary>
        internal void InitServiceController(string computer)
        {
            ServiceController[] services;
            services = ServiceController.GetServices(computer);
            for (int i = 0; i <= services.GetUpperBound(0); i++)
            {
                if (services[i].ServiceName.ToUpper() == "OPUSNHNSERVICE")
                {
                    _serviceController = services[i];
                    break;
                }

            }
            return;
        }
        /// <summary>
        /// A paused or pausing service is resumed with Continue rather than Start; a service that
        /// is starting or running is left alone.
        /// </summary>
        internal void Start()
        {
            if (_serviceController.Status == ServiceControllerStatus.Paused || _serviceController.Status == ServiceControllerStatus.PausePending)
            {
                _serviceController.Continue();
            }
            else
                if (_serviceController.Status != ServiceControllerStatus.StartPending && _serviceController.Status != ServiceControllerStatus.Running)
            {
                _serviceController.Start();
            }

        }
        /// <summary>
        /// Does nothing if the service cannot pause or is already pausing or paused.
        /// </summary>
        internal void Pause()
        {
            if (_serviceController.CanPauseAndContinue &&
                _serviceController.Status != ServiceControllerStatus.PausePending &&
                _serviceController.Status != ServiceControllerStatus.Paused)
            {
                _serviceController.Pause();
            }

        }
        internal void Stop()
        {
            if (_serviceController.Status != ServiceControllerStatus.StopPending &&
                _serviceController.Status != ServiceControllerStatus.Stopped)
            {
                _serviceController.Stop();
            }


        }
        /// <summary>
        /// Sends custom control code 130 to the service through ExecuteCommand.
        /// </summary>
        internal void ExecuteRunNow()
        {
            _serviceController.ExecuteCommand(130);
        }
        internal DataSet GetPRIVILIXServiceSettings(string privilixGuid)
        {
            string sqlStatement = "SELECT * FROM RegExternalService WHERE ExternalService_GUID= @ExternalServiceGuid";
            SqlTransaction transaction = null;
            List<SqlParameter> parameters = new List<SqlParameter>();
            // A null GUID is sent as DBNull, and since NULL never equals a column in SQL, the
            // query then returns no rows.
            parameters.Add(new SqlParameter("@ExternalServiceGuid", (object)privilixGuid ?? DBNull.Value));
            return DatabaseFactory.ExecuteDataSet(sqlStatement, transaction, parameters, null, 30, CommandType.Text);
        }
    }
}
