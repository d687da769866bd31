Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modEndo

End Module
