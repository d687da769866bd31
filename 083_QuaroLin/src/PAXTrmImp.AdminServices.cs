/*
 * Maps each of the five AdminCommands values that AdminAsync accepts to the Nexo admin service
 * identification sent in the request.
 */
using ServiceIdentifications = QuaroLin.Nexo.AdminRequest.ServiceIdentifications;
using System.Collections.Generic;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>
        /// AdminAsync indexes this map directly, so a command without an entry throws
        /// KeyNotFoundException.
        /// </summary>
        internal static Dictionary<AdminCommands,ServiceIdentifications > Admin2ServiceIdentifications = new Dictionary<AdminCommands, ServiceIdentifications>
        {
           {AdminCommands.RequestParameters, ServiceIdentifications.UM01},
           {AdminCommands.EraseStoreAndForward, ServiceIdentifications.OM01},
           {AdminCommands.SendStoreNForward, ServiceIdentifications.OM02},
           {AdminCommands.EraseFirstInSnFQueue, ServiceIdentifications.OM03},
           {AdminCommands.PrintStoreNForward, ServiceIdentifications.OM04}
        };
    }
} // End namespace QuaroLin
