/*
 * Records dental-info callbacks in the active customer's journal and then refreshes the open
 * dental forms. Plain text becomes one journal row. A file upload adds a journal row, reads the
 * whole file into memory, and saves it as a stored file linked to that row inside one SQL
 * transaction. Every write takes the business, employee, customer and user from the OpusGlobal
 * singleton, so those must be set before a callback arrives.
 */
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using Rallavik.DentalInfoIntegration.Server;
using OPUS.BusinessLogic.Entities;
using static OPUS.BusinessLogic.Facade;
using System.IO;
using System;

namespace OPUS.Main
{

    #region Class DentalInfoHandler
    internal sealed class DentalInfoHandler : IDentalInfoInformationHandler
    {
        #region IDentalInfoInformationHandler Members

        public void TextRecieved(string infoString)
        {
             // Forms are refreshed only when the insert returns a nonzero value; a zero result
             // leaves them as they are.
             if (InsertJournalRow(infoString) != 0)
                OpusGlobal.Instance().DoRefreshDentalForms(null, false, false);
        }

        /// <summary>
        /// Returns what InsertJournalTextRow returns; the upload path uses this as the dental
        /// record ID the file is linked to.
        /// </summary>
        private int InsertJournalRow(string infoString)
        {
            return (new JournalController()).InsertJournalTextRow(infoString, OpusGlobal.Instance().ActiveBusiness.BLID,
    OpusGlobal.Instance().ActiveEmployee.ELID, OpusGlobal.Instance().ActiveCustomer.ActorID,
   OpusGlobal.Instance().ActiveUser.UserID);
        }

        public void FileUploadRequested(string fileName)
        {
            // This overload supplies a fixed journal text for uploads that carry only a file name.
            FileUploadRequested("File attachment from dentalInfo", fileName);
        }

        public void FileUploadRequested(string journalText, string filename)
        {
            #region Transaction

            // Streaming file access needs an integrated-security transaction; otherwise the normal
            // one is started.
            System.Data.SqlClient.SqlTransaction trCtx = (new FileController()).UsingStreamingAccess() ?
                Connection.StartTransactionIntegratedSecurity()
                : Connection.StartTransaction();
            // The connection is kept separately so the finally block can dispose it after the
            // transaction.
            System.Data.SqlClient.SqlConnection trConnection = trCtx.Connection;
            try
            {

            int dentalRecordID = InsertJournalRow(journalText);
           
            string path = filename;
            #endregion

            #region datalager
            string creator = OpusGlobal.Instance().ActiveEmployee.DisplayedFirstNameLastName;
            string fileType = Path.GetExtension(filename);
            byte[] binaryData = new byte[0];
            using (
                System.IO.FileStream stream = new FileStream(filename,
                FileMode.OpenOrCreate,
                FileAccess.Read))
            {
                // The whole file is buffered in one array sized from the stream length.
                binaryData = new Byte[stream.Length];
                stream.Read(binaryData, 0, binaryData.Length);
            }
            
            FileController fileController = new FileController();
           
            // Binding the transaction makes the save and link below commit or roll back together.
            fileController.SetTransactionContext(trCtx);

            FileData storedFile = new FileData
            {
                FileTitle = (Path.GetFileName(path)),
                FileType = fileType,
                FileAuthor = creator,
                CreationDate = DateTime.Now,
                FileItem = binaryData,
                DentalRecordID = dentalRecordID,
                Comment = ""
            };

            // SaveFile returns the Guid, which must be set before LinkToDentalRecord pairs it with
            // DentalRecordID.
            storedFile.Guid = fileController.SaveFile(storedFile.FileTitle, storedFile.FileType,
                storedFile.FileAuthor,
                DateTime.Now,
                storedFile.Comment, storedFile.FileItem);
            fileController.LinkToDentalRecord(storedFile);
          
            #endregion

            trCtx.Commit();
            }
            catch
            {
                // Any failure rolls back and rethrows, so the final refresh is skipped.
                trCtx.Rollback();
                throw;
            }
            finally
            {
                trCtx.Dispose();
                trConnection.Dispose();
            }


            // Reached only after a successful commit.
            OpusGlobal.Instance().DoRefreshDentalForms(null, false, false);
        }

        #endregion
    }
    #endregion //end of class DentalInfoHandler
}
