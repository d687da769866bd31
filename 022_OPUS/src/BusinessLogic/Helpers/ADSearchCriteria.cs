using System.Data.Objects;
using System.Data.Objects.DataClasses;

namespace OPUS.BusinessLogic.Helpers
{
    public class ADSearchCriteria
    {
        #region Properties

        /// <summary>
        /// Gets or sets the domain.
        /// </summary>
        /// <value>The domain.</value>
        public string Domain { get; set; }
        /// <summary>
        /// Gets or sets the top ou.
        /// </summary>
        /// <value>The top ou.</value>
        public string TopOu { get; set; }
        /// <summary>
        /// Gets or sets the sub ou.
        /// </summary>
        /// <value>The sub ou.</value>
        public string SubOu { get; set; }
        /// <summary>
        /// Gets or sets the name of the given.
        /// </summary>
        /// <value>The name of the given.</value>
        public string GivenName { get; set; }
        /// <summary>
        /// Gets or sets the name of the sur.
        /// </summary>
        /// <value>The name of the sur.</value>
        public string SurName { get; set; }
        #endregion

    }

}
