using System;
using System.Linq.Expressions;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic.Entities;
using System.Data.SqlClient;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Makes BinaryFormatter (and other system classes) look for assemblies in this assembly rather than in core
    /// </summary>
    internal sealed class BusinessLogicSerializationBinder : System.Runtime.Serialization.SerializationBinder
    {

        public override Type BindToType(string assemblyName, string typeName)
        {

            assemblyName = "Opus.BusinessLogic, Culture=" + "neutral" + ", PublicKeyToken=" + "89dd5fd6618f4d9e";
            return Type.GetType(String.Format("{0}, {1}", typeName, assemblyName));
        }
    }
}
