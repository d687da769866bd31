// For 007's turnover window frmOmsetn: the export rights and the special county that its constructor hands the
// controller.
namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        /// <summary>Whether the user may search the billing master licence (frmOmsetn asks the right once, at creation).</summary>
        public bool HasPermissionSearchMasterLicense { get; set; }

        /// <summary>The special county of the installation (setting 8600/1), as frmOmsetn reads it.</summary>
        public int SpecialCounty { get; set; }
    }
}
