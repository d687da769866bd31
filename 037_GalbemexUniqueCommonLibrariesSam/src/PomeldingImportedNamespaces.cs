// Namespaces that the PO message files import (using lines of the handlers and bases) and no other file declares.
// Nothing of them is used by the code that builds, so they hold no types.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Enums { }
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes.XmlClasses { }
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Validation { }
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Templates { }
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.QueryResponse { }
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Common { }
