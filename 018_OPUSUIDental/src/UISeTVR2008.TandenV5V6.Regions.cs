using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Main;
using OPUS.Main;
using OPUS.General;

using OPUS.UI.General;
using OPUS.Data.Main;
using System.Collections.Generic;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        #region version 5



        #endregion version 5

        #region Validate, Submit, and Save claims
        #endregion

        #region ProcessResponses


        #endregion

        #region GetSeFkResponseMessage
        #endregion

        #region DeletePaymentSpecification
        #endregion

        #region Update ClaimIDBySeClaimMessageID
        #endregion

        #region Test functions










        #endregion

        #region Statistik V5
        #endregion
        #region Version 6




        #endregion
    }
}
