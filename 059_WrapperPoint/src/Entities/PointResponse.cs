using System.Linq;


namespace WrapperPoint.Entities
{
    /// <summary>
    /// Base class for any response data message from Point <FS>
    /// </summary>
    public class PointResponse
    {
        /// <summary>
        /// Set by subclasses from the first character of the reply.
        /// </summary>
        public string MessageID { get; set; }
    }
}
