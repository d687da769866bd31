// The handler of CommunicationTemplateController.Changed.
using System;

namespace OPUS.BusinessLogic.Controllers
{
    public delegate void TemplateChangedEventHandler(object sender, EventArgs e);
}
