/*
 * Guardian actor over a DataRow. Both constructors set ActorType to Guardian, and the
 * parameterless one is protected.
 */
using OPUS.General;
using System.Data;

namespace OPUS.Data.Main
{
    public class Guardian : MainActor
    {
        #region Constructors
        protected Guardian() { ActorType = ActorType.Guardian; }

        public Guardian(DataRow dr) : base(dr) { ActorType = ActorType.Guardian; }
        #endregion Constructors

    }
}
