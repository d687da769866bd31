// The screen that provides the communication templates (attached to a CommunicationTemplateController through
// AttachCommunicationTemplateProviderEventArgs).
namespace OPUS.BusinessLogic.Interfaces
{
    public interface ICommunicationTemplateProvider
    {
    }
}
