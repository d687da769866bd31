// For 006's DialogueUIController; frmRemittance and frmRemittanceResponse call the same names: the type of a message in the
// message central by its GUID, the attachments of a message read back from the file table (as SaveAttachements stores them,
// linked to the message's journal record), and the removal of a message's row.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ExternalMessageController
    {
        /// <summary>The stored type of the message (its MessageType name); Unknown when there is no such message.</summary>
        public ExternalMessageTypesEnum GetMessageTypByMessageGUID(Guid messageGUID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@MessageGUID", messageGUID) };
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 MessageType FROM MessageCentral WHERE MessageGUID = @MessageGUID", null, parameters);
            ExternalMessageTypesEnum type;
            if (ds.Tables[0].Rows.Count == 0 || !Enum.TryParse(ds.Tables[0].Rows[0]["MessageType"].ToString(), out type))
                return ExternalMessageTypesEnum.Unknown;
            return type;
        }

        /// <summary>The files linked to the journal record, as attachments that keep their stored file.</summary>
        public ObservableCollection<Attachements> LoadAttachements(int recordID)
        {
            var attachements = new ObservableCollection<Attachements>();
            foreach (FileData file in FacadeDB.FileManagement.GetFiles(recordID))
            {
                Attachements attachement = file.ConvertToAttachements();
                attachement.FileGuid = file.Guid;
                attachements.Add(attachement);
            }
            return attachements;
        }

        /// <summary>Removes the message central's row of a journal record (a saved draft that is replaced).</summary>
        public void DeleteMessageCentralRow(int recordID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@Record_ID", recordID) };
            DatabaseFactory.ExecuteNonQuery("DELETE FROM MessageCentral WHERE Record_ID = @Record_ID", null, parameters);
        }

        /// <summary>006's remittance window: removes the message central's row of a message (a sent draft's row) by its GUID.</summary>
        public void DeleteMessageCentralRow(Guid messageGuid)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@MessageGUID", messageGuid) };
            DatabaseFactory.ExecuteNonQuery("DELETE FROM MessageCentral WHERE MessageGUID = @MessageGUID", null, parameters);
        }
    }
}
