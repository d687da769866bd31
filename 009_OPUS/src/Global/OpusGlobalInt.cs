/*
 * Extends OpusGlobal with a singleton of its own and an InternalWebService client. Both are
 * created lazily: InstanceInt builds the object on its first call and returns that same object
 * afterwards.
 */
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS;
using System.Windows.Forms;
using OPUS.WebService;
using OPUS.Main;

namespace OPUS.Global
{
    public class OpusGlobalInt : OpusGlobal
    {
        private OPUS.WebService.InternalWebService _internalWebService;
        private static OpusGlobalInt _instanceInt;
             

        public OpusGlobalInt()
            : base()
        {

        }

        public static OpusGlobalInt InstanceInt()
        {
            if (_instanceInt == null)
            {
                _instanceInt = new OpusGlobalInt();
            }

            return _instanceInt;
        }

        public OPUS.WebService.InternalWebService InternalWebService
        {
            get
            {
                // Assigning null through the setter makes the next get create a fresh client.
                if (_internalWebService == null)
                {
                    _internalWebService = new OPUS.WebService.InternalWebService();
                }
                return _internalWebService;
            }

            set
            {
                _internalWebService = value;
            }
        }
    }
}
