using QuaroLin.Nexo;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>This is called by the receiver upon state changes.</summary>
        internal void TerminalStatusHandler(TrmStatus status)
        {
        }
    }
}
/* END PAXTrm_State.cs */
