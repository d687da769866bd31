/*
 * Forwards two company-level actions to the global instance's active business handler, obtaining
 * the next TVR number and storing a logo image given as bytes, and keeps no state of its own.
 */
using OPUS.Global;
using System;

namespace OPUS.Rome.Service
{
    public class Company
    {
        #region constructors
        public Company()
        {
         }
        #endregion constructors

        #region methods
        public Int32 GetNextTVRNr()
        {
            return OpusGlobal.Instance().ActiveBusinessHandler.GetAndUpdateNextTVRNo();
		}

        public void UpdateLogoType(byte[] image)
        {
            OpusGlobal.Instance().ActiveBusinessHandler.UpdateLogoType(image);
        }

		#endregion methods
    }
}
