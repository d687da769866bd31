/*
 * Repeatedly fetches one pending remit file from the database, passes it to the injected service
 * to read, then saves the file's status, stopping once a fetch finds nothing. Each
 * GetNewRemitFiles call opens and commits its own transaction and returns zero or one file, which
 * drives the AutoReading loop.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.BusinessLogic.Controllers
{
    public class GeneralAutoReadingController
    {
        private IClassicService _service;
        
        public GeneralAutoReadingController(IClassicService iClassicService)
        {
            _service = iClassicService;
        }

        private List<RemitFile> GetNewRemitFiles()
        {
            List<RemitFile> files = new List<RemitFile>();
            SqlTransaction transaction = Facade.Connection.StartTransaction();
            try
            {
                DataSet ds = Facade.Economy.InvoiceExport.GetNewRemitFiles(transaction);
                transaction.Commit();

                // Only the first row is used, so the list never holds more than one file.
                DataRow row = ds.Tables[0].AsEnumerable().FirstOrDefault();
                if (row != null)
                {
                    RemitFile remitFile = new RemitFile();
                    remitFile.Id = (int)row["ID"];
                    remitFile.Content = (string)row["Content"];
                    remitFile.Status = 0;

                    files.Add(remitFile);
                }
            }
            catch (Exception ex)
            {
                // On any failure the list comes back empty, which ends the AutoReading loop.
                transaction.Rollback();
            }

            return files;
        }

        public void AutoReading()
        {
            List<RemitFile> files = GetNewRemitFiles();
            do
            {
                if (files.Count == 1)
                {
                    try
                    {
                        RemitFile remitFile = files[0];
                        // Passed by ref, so the status saved next comes from whatever instance the
                        // service leaves in remitFile.
                        _service.AutoReadFileInBackground("", "AutoRead", ref remitFile);
                        Facade.Economy.InvoiceExport.SetRemitFileStatus(remitFile);
                    }
                    catch { }
                }
                
                // Errors above are swallowed, so the loop still fetches the next file.
                files = GetNewRemitFiles();
            } while (files.Count == 1);
        }
    }
}
