// Moved unchanged out of TandenFacade_V4.Waits.cs: a competing copy of GetFKResponseResultType_V5 (the one that builds is
// written in TandenFacade.ClaimResponseTypes.Written.cs as the twin of _V6) with FKResponseResultType names of another version.
using System;
using System.IO;
using System.Collections.Generic;
using System.Xml;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;
using System.Data;
using System.Data.SqlClient;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {

        private Int16 GetFKResponseResultType_V5(String s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return (Int16)FKResponseResultType.AuthorisationMessageSent;
                case "D":
                case "2":
                    return (Int16)FKResponseResultType.Disapproved;
                case "3":
                    return (Int16)FKResponseResultType.OtherInsurance;
                case "P":
                    return (Int16)FKResponseResultType.PayDentist;
                case "M":
                    return (Int16)FKResponseResultType.ManualHandling;
                case "S":
                    return (Int16)FKResponseResultType.StopFromFK;
                case "L":
                    return (Int16)FKResponseResultType.VITAL;
                default:
                    return (Int16)FKResponseResultType.OK;
            }
        }
    }
}
