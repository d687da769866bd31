/*
 * Declares callbacks for incoming text and for file upload requests, optionally with journal text.
 */
namespace Rallavik.DentalInfoIntegration.Server
{
    public interface IDentalInfoInformationHandler
    {
        void TextRecieved(string infoString);
        void FileUploadRequested(string fileName);
        void FileUploadRequested(string journalText, string filename);
    }
}
