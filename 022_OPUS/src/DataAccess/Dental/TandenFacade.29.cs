using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using System.Net;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace OPUS.DataAccess.Dental
{
  public partial class TandenFacade : OPUS.DataAccess.Base
  {

    /// <summary>
    /// Maps a reply status code to a stored FKResponse value. The code is trimmed and upper-cased
    /// first, so " a " gives 1, "P" gives 5 and "M" gives 4. Any unlisted code gives 0. A null
    /// argument throws.
    /// </summary>
    private short GetFKResponseResultType_V3(string s)
    {
      switch (s.Trim().ToUpper())
      {
        case "A":
        case "1":
          return (short)1;
        case "D":
        case "2":
          return (short)2;
        case "3":
          return (short)3;
        case "P":
          return (short)5;
        case "M":
          return (short)4;
        case "S":
          return (short)6;
        default:
          return (short)0;
      }

    }

    /// <summary>
    /// Builds a table of RequestID and ReceivedTime from the stored, unhandled test round-trip
    /// messages. Each stored message is a BinaryFormatter image of the whole reply, read back
    /// through the binder.
    /// </summary>
    public virtual DataSet GetTestRoundTripResponse_V3(int businessID)
    {
      TandenFetcher fFetcher = new TandenFetcher();
      MemoryStream messageMemStream = null;
      object obj = null;
      GetMessageResponseType gmrt = null;
      TestRoundTripResponseType trrt = null;
      fFetcher.LoginInfo = this.LoginInfo;
      DataSet ds = fFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
      DataSet dsResult = new DataSet();
      dsResult.Tables.Add(new DataTable("TestRoundTripResponse"));
      DataRow newRow = null;
      dsResult.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
      dsResult.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

      for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
      {
        newRow = dsResult.Tables["TestRoundTripResponse"].NewRow();
        XmlSerializer myXmlSerializer = new XmlSerializer(typeof(ResponseType));
        BinaryFormatter myBinaryFormatter = new BinaryFormatter();
        myBinaryFormatter.Binder = new BusinessLogicSerializationBinder();
        messageMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

        obj = myBinaryFormatter.Deserialize(messageMemStream);

        // Messages stored as the V2 type are converted through an explicit cast to the V3
        // GetMessageResponseType.
        if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
        {
          gmrt = (GetMessageResponseType)(TandenV2.GetMessageResponseType)obj;
        }
        else
        {
          gmrt = (GetMessageResponseType)obj;
        }
        // Item must be a TestRoundTripResponseType, otherwise this cast throws
        // InvalidCastException.
        trrt = (TestRoundTripResponseType)gmrt.Item;

        messageMemStream.Close();

        newRow["RequestID"] = new Guid(trrt.requestid);

        newRow["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
        dsResult.Tables["TestRoundTripResponse"].Rows.Add(newRow);
      }
      return dsResult;
    }

  }
}
