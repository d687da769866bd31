namespace OPUS.BusinessLogic.DataContracts
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Attached file to a message
    /// </summary>
    [DataContractAttribute(Namespace = "http://Opus.MessageModel", Name = "AttachedFile")]
    public class AttachedFile
    {
        /// <summary>
        /// File name of the attached file
        /// </summary>
        [DataMemberAttribute(Name = "Filename")]
        public string Filename { get; set; }

        /// <summary>
        /// Description of the attached file
        /// </summary>
        [DataMemberAttribute(Name = "Description")]
        public string Description { get; set; }

        /// <summary>
        /// Byte array of the file content
        /// </summary>
        [DataMemberAttribute(Name = "Bytes")]
        public byte[] Bytes { get; set; }

        /// <summary>
        /// Override default ToString, return a string representation of the class
        /// </summary>
        /// <returns>String representation of the class object</returns>
        public override string ToString()
        {
            // Null Bytes show as size 0, so an empty attachment can still be logged.
            return "FileName: " + this.Filename + ", Description: " + this.Description + ", Size (bytes): " + (this.Bytes != null ? this.Bytes.Length : 0);
        }
    }
}
