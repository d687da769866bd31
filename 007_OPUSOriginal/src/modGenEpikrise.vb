Imports OPUS.UI.General

Partial Module modGenEpikrise

    'En oppsummering av tennbehandlinger pasienten til nå har fått behandling for....

End Module
