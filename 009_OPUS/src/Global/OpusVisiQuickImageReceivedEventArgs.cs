/*
 * Carries a received image's file name and file format to event handlers as public fields.
 */
namespace OPUS.Global
{
    using System;

    public class OpusVisiQuickImageReceivedEventArgs : EventArgs
    {
        public string _fileName;
        public string _fileFormat;

        public OpusVisiQuickImageReceivedEventArgs(string fileName, string fileFormat)
        {
            this._fileName = fileName;
            this._fileFormat = fileFormat;
        }
    }
}
