Namespace OPUS.Helfo

''' <summary>
''' Holds the fixed code lists as public ArrayLists that the constructor fills, so every Volven
''' instance builds its own copies. Each entry is a String array stored as Object, so readers must
''' cast it back to String(). Entries have either two elements (code, text) or three (code, text,
''' code system). Which shape a list uses is fixed per list, not per entry.
''' </summary>
Public Class Volven

    ''' <summary>
    ''' Two-element entries only, so reading index 2 of a GlobalList entry throws
    ''' IndexOutOfRangeException. Codes here are not unique and their meaning depends on which
    ''' source list they came from.
    ''' </summary>
    Public GlobalList As ArrayList
    ''' <summary>
    ''' Filled by _EnhetsList with three-element entries, so index 2 holds the code system. Read
    ''' this list rather than GlobalList when a code system has to be emitted for an organisation
    ''' identifier, because GlobalList has the same codes and texts but stops at index 1.
    ''' </summary>
    Public EnhetsList As ArrayList
    ''' <summary>
    ''' Three-element entries like EnhetsList, but every code system ends in "8116" instead of
    ''' "9051". Its "HER" entry has the shorter text, which matches the second "HER" in GlobalList
    ''' rather than the first.
    ''' </summary>
    Public PersonList As ArrayList
    ''' <summary>
    ''' Three two-element entries, "T", "P" and "D". ProcessingStatusList holds equal but separate
    ''' arrays, so editing an entry here leaves that list as it was.
    ''' </summary>
    Public MeldingsTypeList As ArrayList
    ''' <summary>
    ''' Three two-element entries, "J", "N" and "F". A "1" or "2" from JaNeiList will not be found
    ''' here, since yes and no are letters in this list.
    ''' </summary>
    Public MeldingsbekreftelseList As ArrayList
    ''' <summary>
    ''' Three-element entries for provider categories. Index 2 is always present, but it is not a
    ''' prefixed string for every entry, so callers cannot assume it starts with VPrefix.
    ''' </summary>
    Public HelsevirksomhetList As ArrayList
    ''' <summary>
    ''' Six two-element entries. Single-letter codes here overlap with other lists but mean
    ''' something else, so a code read from this list has to stay paired with it.
    ''' </summary>
    Public SvarprioritetList As ArrayList
    ''' <summary>
    ''' Only two entries, both two-element. "EDI" has the same code and text, so a code-to-text
    ''' lookup returns the code it was given.
    ''' </summary>
    Public KommunikasjonsmetodeList As ArrayList
    ''' <summary>
    ''' Nine two-element address types, in the same order as the final nine entries of GlobalList.
    ''' "H" is at index 0 here and at index 34 in GlobalList.
    ''' </summary>
    Public AdresseList As ArrayList
    ''' <summary>
    ''' Eleven three-element entries, each with a code system ending in "8110". The codes "AS",
    ''' "EC", "MC" and "PG" also occur in NasjonList as countries, so the list a code belongs to has
    ''' to be known.
    ''' </summary>
    Public TelekommunikasjonList As ArrayList
    ''' <summary>
    ''' Four two-element entries with numeric-looking string codes. "1" is "Mann" here but "Ja" in
    ''' JaNeiList.
    ''' </summary>
    Public SexList As ArrayList
    ''' <summary>
    ''' 246 two-element entries, from "AD" at index 0 to "ZW" at index 245. Being public, the list
    ''' can be searched in place by callers; nothing in this class sorts or indexes it.
    ''' </summary>
    Public NasjonList As ArrayList
    ''' <summary>
    ''' Two two-element entries, "1" and "2".
    ''' </summary>
    Public JaNeiList As ArrayList
    ''' <summary>
    ''' Seven two-element entries with single-letter codes.
    ''' </summary>
    Public EgenandelskodeList As ArrayList
    ''' <summary>
    ''' Three two-element entries, equal in content to MeldingsTypeList but built from their own
    ''' arrays.
    ''' </summary>
    Public ProcessingStatusList As ArrayList

    ''' <summary>
    ''' Must end with a dot, because the suffixes are appended directly: "2.16.578.1.12.4.1.1."
    ''' &amp; "9051" gives "2.16.578.1.12.4.1.1.9051". A value without the trailing dot would run
    ''' the two parts together.
    ''' </summary>
    Private _VPrefix As String = "2.16.578.1.12.4.1.1."

    ''' <summary>
    ''' Only affects lists built after the change. The constructor has already concatenated the
    ''' prefix into every three-element entry, and those strings are not rebuilt when this property
    ''' is set. A new Volven instance starts again from the field's initial value.
    ''' </summary>
    Public Property VPrefix() As String
        Get
            ' Returns only the current field value. After a set, this can differ from the prefix
            ' held in the lists that were already built, so compare a code system against the
            ' stored entry, not against VPrefix plus a suffix.
            Return _VPrefix
        End Get
        Set(ByVal value As String)
            ' The value is stored as given, with no check for Nothing or for the trailing dot. For
            ' example, setting "X." after construction still leaves index 2 of EnhetsList's first
            ' entry as "2.16.578.1.12.4.1.1.9051".
            _VPrefix = value
        End Set
    End Property

    ''' <summary>
    ''' Each builder reads only VPrefix and its own list, so the call order does not matter. VPrefix
    ''' has already been initialised by the field initializer when these run, so the prefixed lists
    ''' get the default prefix.
    ''' </summary>
    Public Sub New()
        ' GlobalList is built from its own new arrays, not from the entries of the other lists. It
        ' therefore shares no array with EnhetsList, PersonList or the others, even where codes
        ' and texts match.
        _GlobalList()
        ' This is the first builder that reads VPrefix. Every later builder that appends a suffix
        ' sees the same value, because nothing between these calls changes it.
        _EnhetsList()
        ' This builds a separate "HER" with the person-register code system. After construction,
        ' "HER" exists in GlobalList twice, in EnhetsList and in PersonList.
        _PersonList()
        _MeldingstypeList()
        _MeldingsbekreftelseList()
        ' Builds the list whose last entry has an empty code system instead of VPrefix plus a
        ' suffix.
        _HelsevirksomhetList()
        _SvarprioritetList()
        _KommunikasjonsmetodeList()
        _AdresseList()
        ' The third and last builder here that reads VPrefix, after _EnhetsList, _PersonList and
        ' _HelsevirksomhetList.
        _TelekommunikasjonList()
        _SexList()
        ' The largest builder, adding 246 entries, one per line. The constructor's cost is
        ' dominated by this call, and it runs again for every new Volven.
        _NasjonList()
        _JaNeiList()
        _EgenandelskodeList()
        ' After this call returns, each of the fifteen public list fields refers to a freshly
        ' filled ArrayList. No field is left as Nothing by the constructor.
        _ProcessingStatusList()
    End Sub

    ''' <summary>
    ''' Combines entries from several lists below, without the code-system column, plus message-type
    ''' codes that appear in no other list. "HER" appears twice, once with the organisation text and
    ''' once with the person text, so a first-match search by code always returns the organisation
    ''' text.
    ''' </summary>
    Private Sub _GlobalList()
        ' A new ArrayList is assigned rather than the old one cleared. Anyone still holding a
        ' reference to a previous list would keep that list's contents.
        GlobalList = New ArrayList
        ' The upper bound is 1, so the array has two elements (0 and 1).
        Dim _Data(1) As String
        ' The first entry uses the array created by Dim, so only the later entries need ReDim.
        ' Index 0 is the code and index 1 is the text, the layout every reader of this list relies
        ' on.
        _Data(0) = "ENH" : _Data(1) = "Organisasjonsnummeret i Enhetsregister (Brønnøysund)" : GlobalList.Add(_Data)
        ' ReDim without Preserve allocates a new array before every entry. ArrayList.Add stores a
        ' reference to the array, so reusing one array would make every entry show the values
        ' written last.
        ReDim _Data(1) : _Data(0) = "RSH" : _Data(1) = "Nasjonalt register over enheter i spesialisthelsetjenesten (RESH-ID)" : GlobalList.Add(_Data)
        ' This "HER" sits at index 2 and the second one at index 15. A loop that stops at the
        ' first match on index 0 returns this entry's text.
        ReDim _Data(1) : _Data(0) = "HER" : _Data(1) = "Identifikator fra Helsetjenesteenhetsregisteret (HER-id)" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NPR" : _Data(1) = "NPR avdelingsnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AVD" : _Data(1) = "Off. identifikator for avdelinger" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SYS" : _Data(1) = "SYSVAK institusjonsnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "APO" : _Data(1) = "Apotekets identifikasjonsnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AKO" : _Data(1) = "Apotekets konsesjonsnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LIN" : _Data(1) = "Lokal identifikator for institusjoner" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LAV" : _Data(1) = "Lokal identifikator for avdelinger" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LOK" : _Data(1) = "Lokal identifikator uten nærmere angivelse" : GlobalList.Add(_Data)
        ' From here to "XXX", the entries repeat PersonList's codes and texts in the same order,
        ' minus the code-system column. GlobalList indexes 11 to 23 line up with PersonList
        ' indexes 0 to 12.
        ReDim _Data(1) : _Data(0) = "FNR" : _Data(1) = "Fødselsnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DNR" : _Data(1) = "D-nummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HNR" : _Data(1) = "H-nummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HPR" : _Data(1) = "HPR-nummer" : GlobalList.Add(_Data)
        ' A second "HER", carrying the text used in PersonList. Lookups that stop at the first
        ' match never reach this entry.
        ReDim _Data(1) : _Data(0) = "HER" : _Data(1) = "Identifikator fra Helsetjenesteenhetsregisteret" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PNR" : _Data(1) = "Passnummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SEF" : _Data(1) = "Svensk 'personnummer'" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DKF" : _Data(1) = "Dansk 'personnummer'" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SSN" : _Data(1) = "Sosial security number" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FPN" : _Data(1) = "Forsikringspolise nummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UID" : _Data(1) = "Utenlandsk identifikasjon" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DUF" : _Data(1) = "DUF-nummer" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "XXX" : _Data(1) = "Annet" : GlobalList.Add(_Data)
        ' "TOM" and the next three codes occur in no other list built by this class, so GlobalList
        ' is the only place in this class where their texts can be found.
        ReDim _Data(1) : _Data(0) = "TOM" : _Data(1) = "Tannlegeoppgjørsmelding" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DTOM" : _Data(1) = "Tannlegeoppgjørsmelding (disk)" : GlobalList.Add(_Data)
        ' The code is a full word rather than a short token. The codes in this list vary in
        ' length, so readers must not assume a fixed width.
        ReDim _Data(1) : _Data(0) = "SYKMELD" : _Data(1) = "Vurdering av arbeidsmulighet / sykmelding" : GlobalList.Add(_Data)
        ' The longest code in the list, and mixed case. String comparison with the default binary
        ' option treats "egenandelforesporselv2" as a different code.
        ReDim _Data(1) : _Data(0) = "EgenandelForesporselV2" : _Data(1) = "Forespørsel om egenandel" : GlobalList.Add(_Data)
        ' "T", "P" and "D" here are message types, but other single-letter codes in this list
        ' ("F", "H") mean something different in TelekommunikasjonList. Look such codes up in the
        ' specific list rather than here.
        ReDim _Data(1) : _Data(0) = "T" : _Data(1) = "Opplæring" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "P" : _Data(1) = "Produksjon" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "D" : _Data(1) = "Debugging" : GlobalList.Add(_Data)
        ' "J", "N" and "F" repeat MeldingsbekreftelseList in the same order. This "N" means "Nei",
        ' so an "N" taken from SvarprioritetList would be given the wrong text if looked up here.
        ReDim _Data(1) : _Data(0) = "J" : _Data(1) = "Ja" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "N" : _Data(1) = "Nei" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "F" : _Data(1) = "Kun ved feil" : GlobalList.Add(_Data)
        ' "H" means residential address in this list, while TelekommunikasjonList uses "H" for
        ' home or unknown phone.
        ReDim _Data(1) : _Data(0) = "H" : _Data(1) = "Bostedsadresse" : GlobalList.Add(_Data)
        ' "HP" in GlobalList means the registered address. TelekommunikasjonList's "HP" is a phone
        ' type, and GlobalList has no phone entries at all.
        ReDim _Data(1) : _Data(0) = "HP" : _Data(1) = "Folkeregisteradresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HV" : _Data(1) = "Ferieadresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "INV" : _Data(1) = "Faktureringsadresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PST" : _Data(1) = "Postadresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RES" : _Data(1) = "Besøksadresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TMP" : _Data(1) = "Midlertidig adresse" : GlobalList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "WP" : _Data(1) = "Arbeidsadresse" : GlobalList.Add(_Data)
        ' The last entry, at index 42, so GlobalList holds 43 entries in total. Codes from
        ' HelsevirksomhetList, TelekommunikasjonList, SexList, NasjonList, JaNeiList,
        ' EgenandelskodeList and SvarprioritetList's "L" are not in this list.
        ReDim _Data(1) : _Data(0) = "BAD" : _Data(1) = "Ubrukelig adresse" : GlobalList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Organisation identifier types. Every entry carries the same code system, VPrefix &amp;
    ''' "9051".
    ''' </summary>
    Private Sub _EnhetsList()
        ' Entries here have upper bound 2, so code that reads index 2 works for every entry of
        ' this list, unlike GlobalList.
        EnhetsList = New ArrayList
        ' The upper bound is 2, so three elements: code, text and code system.
        Dim _Data(2) As String
        ' The code system is built once here; later changes to VPrefix do not reach this string.
        _Data(0) = "ENH" : _Data(1) = "Organisasjonsnummeret i Enhetsregister (Brønnøysund)" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "RSH" : _Data(1) = "Nasjonalt register over enheter i spesialisthelsetjenesten (RESH-ID)" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "HER" : _Data(1) = "Identifikator fra Helsetjenesteenhetsregisteret (HER-id)" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "NPR" : _Data(1) = "NPR avdelingsnummer" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "AVD" : _Data(1) = "Off. identifikator for avdelinger" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "SYS" : _Data(1) = "SYSVAK institusjonsnummer" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "APO" : _Data(1) = "Apotekets identifikasjonsnummer" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "AKO" : _Data(1) = "Apotekets konsesjonsnummer" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "LIN" : _Data(1) = "Lokal identifikator for institusjoner" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "LAV" : _Data(1) = "Lokal identifikator for avdelinger" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
        ' Eleven entries in total, index 0 to 10, in the same order as the first eleven entries of
        ' GlobalList.
        ReDim _Data(2) : _Data(0) = "LOK" : _Data(1) = "Lokal identifikator uten nærmere angivelse" : _Data(2) = VPrefix & "9051" : EnhetsList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Person identifier types. Every entry carries VPrefix &amp; "8116", for example
    ''' "2.16.578.1.12.4.1.1.8116" with the default prefix.
    ''' </summary>
    Private Sub _PersonList()
        ' Built after EnhetsList with the same VPrefix, so both lists carry the same prefix in
        ' front of their different suffixes.
        PersonList = New ArrayList
        Dim _Data(2) As String
        ' Each entry gets its own three-element array, so changing the code system of one entry
        ' after construction does not affect its neighbours.
        _Data(0) = "FNR" : _Data(1) = "Fødselsnummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "DNR" : _Data(1) = "D-nummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "HNR" : _Data(1) = "H-nummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "HPR" : _Data(1) = "HPR-nummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ' "HER" also appears in EnhetsList with code system 9051. The same code therefore resolves
        ' to a different code system depending on the list it is read from.
        ReDim _Data(2) : _Data(0) = "HER" : _Data(1) = "Identifikator fra Helsetjenesteenhetsregisteret" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "PNR" : _Data(1) = "Passnummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "SEF" : _Data(1) = "Svensk 'personnummer'" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "DKF" : _Data(1) = "Dansk 'personnummer'" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "SSN" : _Data(1) = "Sosial security number" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "FPN" : _Data(1) = "Forsikringspolise nummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "UID" : _Data(1) = "Utenlandsk identifikasjon" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "DUF" : _Data(1) = "DUF-nummer" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
        ' "XXX" is the last of thirteen entries, at index 12. It is the only code here that names
        ' no particular identifier type.
        ReDim _Data(2) : _Data(0) = "XXX" : _Data(1) = "Annet" : _Data(2) = VPrefix & "8116" : PersonList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Same codes and texts as ProcessingStatusList and the "T"/"P"/"D" entries of
    ''' SvarprioritetList. Changing one of these lists leaves the others unchanged.
    ''' </summary>
    Private Sub _MeldingstypeList()
        ' The field being assigned is MeldingsTypeList. Callers use that field name; no list
        ' exists under the builder's own spelling.
        MeldingsTypeList = New ArrayList
        Dim _Data(1) As String
        ' Index 0 holds "T". The same code and text sit at index 0 of ProcessingStatusList and at
        ' index 3 of SvarprioritetList, so a code's position depends on the list.
        _Data(0) = "T" : _Data(1) = "Opplæring" : MeldingsTypeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "P" : _Data(1) = "Produksjon" : MeldingsTypeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "D" : _Data(1) = "Debugging" : MeldingsTypeList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Acknowledgement options use "J"/"N"/"F", whereas JaNeiList encodes yes and no as "1"/"2".
    ''' The two are not interchangeable.
    ''' </summary>
    Private Sub _MeldingsbekreftelseList()
        ' Three entries. No entry has an empty code, so a lookup with an empty string finds
        ' nothing.
        MeldingsbekreftelseList = New ArrayList
        Dim _Data(1) As String
        ' "J" at index 0 and "N" at index 1 also head the matching part of GlobalList, starting
        ' there at index 31.
        _Data(0) = "J" : _Data(1) = "Ja" : MeldingsbekreftelseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "N" : _Data(1) = "Nei" : MeldingsbekreftelseList.Add(_Data)
        ' A third option beside yes and no. Code that treats this list as a boolean has to handle
        ' "F" separately.
        ReDim _Data(1) : _Data(0) = "F" : _Data(1) = "Kun ved feil" : MeldingsbekreftelseList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Provider categories carry VPrefix &amp; "9040", except the final "999" entry.
    ''' </summary>
    Private Sub _HelsevirksomhetList()
        ' Thirteen entries: eleven numbered 101 to 111, then "8", then "999".
        HelsevirksomhetList = New ArrayList
        Dim _Data(2) As String
        ' With the default prefix, index 2 becomes "2.16.578.1.12.4.1.1.9040". It is built once
        ' here and is not updated if VPrefix changes later.
        _Data(0) = "101" : _Data(1) = "Helseforetak/private sykehus" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "102" : _Data(1) = "Kommune" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "103" : _Data(1) = "Privatpraktiserende autorisert helsepersonell" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "104" : _Data(1) = "Privat røntgeninstitutt" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "105" : _Data(1) = "Privat Laboratorium" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "106" : _Data(1) = "Privat rehabiliterings- og opptreningssenter" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "107" : _Data(1) = "Distriktsmedisinsk senter" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "108" : _Data(1) = "Apotek" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "109" : _Data(1) = "Bandagist" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "110" : _Data(1) = "Tannlege / tannlegesenter" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ' "111" at index 10 is the highest number in the 101 to 111 run. The next two entries fall
        ' outside that run.
        ReDim _Data(2) : _Data(0) = "111" : _Data(1) = "Fylkeskommunal tannhelsetjeneste" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ' "8" breaks the 101–111 numbering but uses the same code system. Code must compare codes
        ' as strings, not by numeric range.
        ReDim _Data(2) : _Data(0) = "8" : _Data(1) = "Tannhelsetjenesten" : _Data(2) = VPrefix & "9040" : HelsevirksomhetList.Add(_Data)
        ' The code system is the empty string here, not a prefixed value. Consumers that emit the
        ' third element must expect an empty code system for this entry.
        ReDim _Data(2) : _Data(0) = "999" : _Data(1) = "rallavik_EXTERNAL" : _Data(2) = "" : HelsevirksomhetList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Codes are unique within this list. "L"/"N"/"H" are priorities, and "T"/"P"/"D" repeat the
    ''' message-type codes with the same texts.
    ''' </summary>
    Private Sub _SvarprioritetList()
        ' "L", "N" and "H" come first, at indexes 0 to 2, and the message-type codes follow at 3
        ' to 5.
        SvarprioritetList = New ArrayList
        Dim _Data(1) As String
        ' "L" occurs only in this list. Looking it up in GlobalList finds nothing.
        _Data(0) = "L" : _Data(1) = "Lav" : SvarprioritetList.Add(_Data)
        ' This "N" means normal priority. Only the source list tells it apart from the "N" for
        ' "Nei" in GlobalList.
        ReDim _Data(1) : _Data(0) = "N" : _Data(1) = "Normal" : SvarprioritetList.Add(_Data)
        ' "H" here means high priority. GlobalList's "H" is a residential address, and
        ' TelekommunikasjonList's "H" is a phone type.
        ReDim _Data(1) : _Data(0) = "H" : _Data(1) = "Høy" : SvarprioritetList.Add(_Data)
        ' "N" above means normal priority in this list but "Nei" in MeldingsbekreftelseList, so
        ' the list a code came from must be known.
        ReDim _Data(1) : _Data(0) = "T" : _Data(1) = "Opplæring" : SvarprioritetList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "P" : _Data(1) = "Produksjon" : SvarprioritetList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "D" : _Data(1) = "Debugging" : SvarprioritetList.Add(_Data)
    End Sub

    ''' <summary>
    ''' "PST" means letter here but postal address in AdresseList and GlobalList.
    ''' </summary>
    Private Sub _KommunikasjonsmetodeList()
        ' Two entries only; there is no code for other methods.
        KommunikasjonsmetodeList = New ArrayList
        Dim _Data(1) As String
        ' The code "PST" is shared with the address lists, but the text here is "Brev". A text
        ' lookup must use this list, or it gets "Postadresse".
        _Data(0) = "PST" : _Data(1) = "Brev" : KommunikasjonsmetodeList.Add(_Data)
        ' Code and text are both "EDI", so showing the text or the code gives the same output.
        ReDim _Data(1) : _Data(0) = "EDI" : _Data(1) = "EDI" : KommunikasjonsmetodeList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Same codes and texts as the address part of GlobalList, but kept as a separate copy.
    ''' </summary>
    Private Sub _AdresseList()
        ' Nine entries, in the same order and with the same texts as GlobalList indexes 34 to 42.
        AdresseList = New ArrayList
        Dim _Data(1) As String
        ' "H" is at index 0. In TelekommunikasjonList, "H" is the last entry, with a phone
        ' meaning.
        _Data(0) = "H" : _Data(1) = "Bostedsadresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HP" : _Data(1) = "Folkeregisteradresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HV" : _Data(1) = "Ferieadresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "INV" : _Data(1) = "Faktureringsadresse" : AdresseList.Add(_Data)
        ' "PST" at index 4 is a postal address here. KommunikasjonsmetodeList uses the same code
        ' for a letter.
        ReDim _Data(1) : _Data(0) = "PST" : _Data(1) = "Postadresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RES" : _Data(1) = "Besøksadresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TMP" : _Data(1) = "Midlertidig adresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "WP" : _Data(1) = "Arbeidsadresse" : AdresseList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BAD" : _Data(1) = "Ubrukelig adresse" : AdresseList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Phone types, all with VPrefix &amp; "8110". Several codes ("HP", "HV", "WP", "H") also occur
    ''' in AdresseList with address meanings.
    ''' </summary>
    Private Sub _TelekommunikasjonList()
        ' Eleven entries, each with a three-element array whose index 2 is VPrefix followed by
        ' "8110".
        TelekommunikasjonList = New ArrayList
        Dim _Data(2) As String
        ' With the default prefix, index 2 becomes "2.16.578.1.12.4.1.1.8110". "HP" is also the
        ' registered-address code in AdresseList.
        _Data(0) = "HP" : _Data(1) = "Hovedtelefon" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' "MC" is also Monaco in NasjonList, so a phone-type code looked up among countries would
        ' return a country name.
        ReDim _Data(2) : _Data(0) = "MC" : _Data(1) = "Mobiltelefon" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "HV" : _Data(1) = "Ferietelefon" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' This "F" is fax. In EgenandelskodeList the same letter is frikort, and in
        ' MeldingsbekreftelseList it means only on error.
        ReDim _Data(2) : _Data(0) = "F" : _Data(1) = "Fax" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' "PG" is also Papua Ny-Guinea in NasjonList.
        ReDim _Data(2) : _Data(0) = "PG" : _Data(1) = "Personsøker" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' "AS" is also Amerikansk Samoa in NasjonList.
        ReDim _Data(2) : _Data(0) = "AS" : _Data(1) = "Telefonsvarer" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "WC" : _Data(1) = "Arbeidsplass, sentralbord" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "WP" : _Data(1) = "Arbeidsplass" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ReDim _Data(2) : _Data(0) = "WD" : _Data(1) = "Arbeidsplass, direktenummer" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' "EC" is also Ecuador in NasjonList. Three entries in this list start with "W", so prefix
        ' matching on the first letter is ambiguous.
        ReDim _Data(2) : _Data(0) = "EC" : _Data(1) = "Nødnummer" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
        ' "H" is the last entry; a reverse lookup by text finds it only under "Hjemme eller
        ' ukjent".
        ReDim _Data(2) : _Data(0) = "H" : _Data(1) = "Hjemme eller ukjent" : _Data(2) = VPrefix & "8110" : TelekommunikasjonList.Add(_Data)
    End Sub

    ''' <summary>
    ''' The codes are strings, so "1" and 1 do not compare equal without conversion.
    ''' </summary>
    Private Sub _SexList()
        ' Four entries with string codes "1", "2", "9" and "0", in that order, which is not
        ' numeric order.
        SexList = New ArrayList
        Dim _Data(1) As String
        ' "1" is "Mann" here. JaNeiList uses the same "1" for "Ja", so a bare "1" has no meaning
        ' without its list.
        _Data(0) = "1" : _Data(1) = "Mann" : SexList.Add(_Data)
        ' "2" is "Kvinne" here and "Nei" in JaNeiList.
        ReDim _Data(1) : _Data(0) = "2" : _Data(1) = "Kvinne" : SexList.Add(_Data)
        ' "9" and "0" share the same text. A reverse lookup from text to code returns "9" because
        ' it is added first, so moving these lines changes which code is produced.
        ReDim _Data(1) : _Data(0) = "9" : _Data(1) = "Ikke spesifisert" : SexList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "0" : _Data(1) = "Ikke spesifisert" : SexList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Two-letter country codes, added in alphabetical order of code. Inserting an entry shifts the
    ''' index of every later entry.
    ''' </summary>
    Private Sub _NasjonList()
        ' The largest list in the class, with 246 entries. Each is a separate two-element array,
        ' like in the other lists.
        NasjonList = New ArrayList
        Dim _Data(1) As String
        ' No code-system column, so these entries have only indexes 0 and 1.
        _Data(0) = "AD" : _Data(1) = "Andorra" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AE" : _Data(1) = "De forente arabiske emiratene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AF" : _Data(1) = "Afghanistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AG" : _Data(1) = "Antigua og Barbuda" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AI" : _Data(1) = "Anguilla" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AL" : _Data(1) = "Albania" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AM" : _Data(1) = "Armenia" : NasjonList.Add(_Data)
        ' "AN" is at index 7. Index is line order, so an entry's index is its position counted
        ' from "AD" at index 0.
        ReDim _Data(1) : _Data(0) = "AN" : _Data(1) = "De nederlandske Antillene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AO" : _Data(1) = "Angola" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AQ" : _Data(1) = "Antarktis" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AR" : _Data(1) = "Argentina" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AS" : _Data(1) = "Amerikansk Samoa" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AT" : _Data(1) = "Østerrike" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AU" : _Data(1) = "Australia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AW" : _Data(1) = "Aruba" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AX" : _Data(1) = "Åland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "AZ" : _Data(1) = "Aserbajdsjan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BA" : _Data(1) = "Bosnia-Hercegovina" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BB" : _Data(1) = "Barbados" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BD" : _Data(1) = "Bangladesh" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BE" : _Data(1) = "Belgia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BF" : _Data(1) = "Burkina Faso" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BG" : _Data(1) = "Bulgaria" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BH" : _Data(1) = "Bahrain" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BI" : _Data(1) = "Burundi" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BJ" : _Data(1) = "Benin" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BL" : _Data(1) = "Saint-Barthélemy" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BM" : _Data(1) = "Bermuda" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BN" : _Data(1) = "Brunei Darussalam" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BO" : _Data(1) = "Bolivia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BR" : _Data(1) = "Brasil" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BS" : _Data(1) = "Bahamas" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BT" : _Data(1) = "Bhutan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BV" : _Data(1) = "Bouvetøya" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BW" : _Data(1) = "Botswana" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BY" : _Data(1) = "Hviterussland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "BZ" : _Data(1) = "Belize" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CA" : _Data(1) = "Canada" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CC" : _Data(1) = "Kokosøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CD" : _Data(1) = "Kongo" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CF" : _Data(1) = "Den sentralafrikanske republikken" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CG" : _Data(1) = "Kongo-Brazzaville" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CH" : _Data(1) = "Sveits" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CI" : _Data(1) = "Elfenbe(i)nskysten" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CK" : _Data(1) = "Cookøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CL" : _Data(1) = "Chile" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CM" : _Data(1) = "Kamerun" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CN" : _Data(1) = "Kina" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CO" : _Data(1) = "Colombia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CR" : _Data(1) = "Costa Rica" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CU" : _Data(1) = "Cuba" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CV" : _Data(1) = "Kapp Verde" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CX" : _Data(1) = "Christmasøya" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CY" : _Data(1) = "Kypros" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "CZ" : _Data(1) = "Tsjekkia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DE" : _Data(1) = "Tyskland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DJ" : _Data(1) = "Djibouti" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DK" : _Data(1) = "Danmark" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DM" : _Data(1) = "Dominica" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DO" : _Data(1) = "Den dominikanske republikken" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "DZ" : _Data(1) = "Algerie" : NasjonList.Add(_Data)
        ' "EC" at index 61 is a country here. The same code is an emergency phone type in
        ' TelekommunikasjonList.
        ReDim _Data(1) : _Data(0) = "EC" : _Data(1) = "Ecuador" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "EE" : _Data(1) = "Estland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "EG" : _Data(1) = "Egypt" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "EH" : _Data(1) = "Vest-Sahara" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ER" : _Data(1) = "Eritrea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ES" : _Data(1) = "Spania" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ET" : _Data(1) = "Etiopia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FI" : _Data(1) = "Finland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FJ" : _Data(1) = "Fiji" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FK" : _Data(1) = "Falklandsøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FM" : _Data(1) = "Mikronesiaføderasjonen" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FO" : _Data(1) = "Færøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "FR" : _Data(1) = "Frankrike" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GA" : _Data(1) = "Gabon" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GB" : _Data(1) = "Storbritannia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GD" : _Data(1) = "Grenada" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GE" : _Data(1) = "Georgia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GF" : _Data(1) = "Fransk Guyana" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GG" : _Data(1) = "Guernsey" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GH" : _Data(1) = "Ghana" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GI" : _Data(1) = "Gibraltar" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GL" : _Data(1) = "Grønland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GM" : _Data(1) = "Gambia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GN" : _Data(1) = "Guinea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GP" : _Data(1) = "Guadeloupe" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GQ" : _Data(1) = "Ekvatorial-Guinea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GR" : _Data(1) = "Hellas" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GS" : _Data(1) = "Sør-Georgia og de søndre Sandwichøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GT" : _Data(1) = "Guatemala" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GU" : _Data(1) = "Guam" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GW" : _Data(1) = "Guinea-Bissau" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "GY" : _Data(1) = "Guyana" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HK" : _Data(1) = "Hong Kong" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HM" : _Data(1) = "Heard- og McDonaldøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HN" : _Data(1) = "Honduras" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HR" : _Data(1) = "Kroatia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HT" : _Data(1) = "Haiti" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "HU" : _Data(1) = "Ungarn" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ID" : _Data(1) = "Indonesia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IE" : _Data(1) = "Irland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IL" : _Data(1) = "Israel" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IM" : _Data(1) = "Isle of Man" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IN" : _Data(1) = "India" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IO" : _Data(1) = "Det britiske territoriet i Indiahavet" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IQ" : _Data(1) = "Irak" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IR" : _Data(1) = "Iran" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IS" : _Data(1) = "Island" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "IT" : _Data(1) = "Italia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "JM" : _Data(1) = "Jamaica" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "JO" : _Data(1) = "Jordan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "JP" : _Data(1) = "Japan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KE" : _Data(1) = "Kenya" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KG" : _Data(1) = "Kirgisistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KH" : _Data(1) = "Kambodsja" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KI" : _Data(1) = "Kiribati" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KM" : _Data(1) = "Komorene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KN" : _Data(1) = "Saint Kitts og Nevis" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KP" : _Data(1) = "Nord-Korea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KR" : _Data(1) = "Sør-Korea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KW" : _Data(1) = "Kuwait" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KY" : _Data(1) = "Caymanøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "KZ" : _Data(1) = "Kasakhstan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LA" : _Data(1) = "Laos" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LB" : _Data(1) = "Libanon" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LC" : _Data(1) = "Saint Lucia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LI" : _Data(1) = "Liechtenstein" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LK" : _Data(1) = "Sri Lanka" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LR" : _Data(1) = "Liberia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LS" : _Data(1) = "Lesotho" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LT" : _Data(1) = "Litauen" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LU" : _Data(1) = "Luxemb(o)urg" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LV" : _Data(1) = "Latvia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "LY" : _Data(1) = "Libya" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MA" : _Data(1) = "Marokko" : NasjonList.Add(_Data)
        ' "MC" at index 135 is a country here. In TelekommunikasjonList it is a mobile phone.
        ReDim _Data(1) : _Data(0) = "MC" : _Data(1) = "Monaco" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MD" : _Data(1) = "Moldova" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ME" : _Data(1) = "Montenegro" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MF" : _Data(1) = "Saint-Martin" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MG" : _Data(1) = "Madagaskar" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MH" : _Data(1) = "Marshalløyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MK" : _Data(1) = "Makedonia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ML" : _Data(1) = "Mali" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MM" : _Data(1) = "Myanmar/Burma" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MN" : _Data(1) = "Mongolia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MO" : _Data(1) = "Macao" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MP" : _Data(1) = "Nord-Marianene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MQ" : _Data(1) = "Martinique" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MR" : _Data(1) = "Mauritania" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MS" : _Data(1) = "Montserrat" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MT" : _Data(1) = "Malta" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MU" : _Data(1) = "Mauritius" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MV" : _Data(1) = "Maldivene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MW" : _Data(1) = "Malawi" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MX" : _Data(1) = "Mexico" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MY" : _Data(1) = "Malaysia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "MZ" : _Data(1) = "Mosambik" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NA" : _Data(1) = "Namibia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NC" : _Data(1) = "Ny-Caledonia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NE" : _Data(1) = "Niger" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NF" : _Data(1) = "Norfolkøya" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NG" : _Data(1) = "Nigeria" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NI" : _Data(1) = "Nicaragua" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NL" : _Data(1) = "Nederland" : NasjonList.Add(_Data)
        ' "NO" is at index 164, counted from "AD" at index 0, with one entry per line between
        ' them.
        ReDim _Data(1) : _Data(0) = "NO" : _Data(1) = "Norge" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NP" : _Data(1) = "Nepal" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NR" : _Data(1) = "Nauru" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NU" : _Data(1) = "Niue" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "NZ" : _Data(1) = "New Zealand" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "OM" : _Data(1) = "Oman" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PA" : _Data(1) = "Panama" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PE" : _Data(1) = "Peru" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PF" : _Data(1) = "Fransk Polynesia" : NasjonList.Add(_Data)
        ' "PG" here is a country. In TelekommunikasjonList it is a pager.
        ReDim _Data(1) : _Data(0) = "PG" : _Data(1) = "Papua Ny-Guinea" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PH" : _Data(1) = "Filippinene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PK" : _Data(1) = "Pakistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PL" : _Data(1) = "Polen" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PM" : _Data(1) = "Saint-Pierre og Miquelon" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PN" : _Data(1) = "Pitcairn" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PR" : _Data(1) = "Puerto Rico" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PS" : _Data(1) = "Det palestinske området" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PT" : _Data(1) = "Portugal" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PW" : _Data(1) = "Palau" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "PY" : _Data(1) = "Paraguay" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "QA" : _Data(1) = "Qatar" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RE" : _Data(1) = "Réunion" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RO" : _Data(1) = "Romania" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RS" : _Data(1) = "Serbia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RU" : _Data(1) = "Russland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "RW" : _Data(1) = "Rwanda" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SA" : _Data(1) = "Saudi-Arabia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SB" : _Data(1) = "Salomonøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SC" : _Data(1) = "Seychellene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SD" : _Data(1) = "Sudan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SE" : _Data(1) = "Sverige" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SG" : _Data(1) = "Singapore" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SH" : _Data(1) = "Saint Helena" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SI" : _Data(1) = "Slovenia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SJ" : _Data(1) = "Svalbard og Jan Mayen" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SK" : _Data(1) = "Slovakia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SL" : _Data(1) = "Sierra Leone" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SM" : _Data(1) = "San Marino" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SN" : _Data(1) = "Senegal" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SO" : _Data(1) = "Somalia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SR" : _Data(1) = "Surinam" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ST" : _Data(1) = "São Tomé og Príncipe" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SV" : _Data(1) = "El Salvador" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SY" : _Data(1) = "Syria" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "SZ" : _Data(1) = "Swaziland" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TC" : _Data(1) = "Turks- og Caicosøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TD" : _Data(1) = "Tsjad" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TF" : _Data(1) = "De franske territoriene i sør" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TG" : _Data(1) = "Togo" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TH" : _Data(1) = "Thailand" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TJ" : _Data(1) = "Tadsjikistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TK" : _Data(1) = "Tokelau" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TL" : _Data(1) = "Øst-Timor" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TM" : _Data(1) = "Turkmenistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TN" : _Data(1) = "Tunisia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TO" : _Data(1) = "Tonga" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TR" : _Data(1) = "Tyrkia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TT" : _Data(1) = "Trinidad og Tobago" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TV" : _Data(1) = "Tuvalu" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TW" : _Data(1) = "Taiwan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "TZ" : _Data(1) = "Tanzania" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UA" : _Data(1) = "Ukraina" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UG" : _Data(1) = "Uganda" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UM" : _Data(1) = "De forente stater, mindre, avsidesliggende øyer" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "US" : _Data(1) = "De forente stater (USA)" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UY" : _Data(1) = "Uruguay" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "UZ" : _Data(1) = "Usbekistan" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VA" : _Data(1) = "Vatikanstaten" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VC" : _Data(1) = "Saint Vincent og Grenadinene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VE" : _Data(1) = "Venezuela" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VG" : _Data(1) = "Jomfruøyene (Britisk)" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VI" : _Data(1) = "Jomfruøyene (USA)" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VN" : _Data(1) = "Vietnam" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "VU" : _Data(1) = "Vanuatu" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "WF" : _Data(1) = "Wallis- og Futunaøyene" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "WS" : _Data(1) = "Samoa" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "YE" : _Data(1) = "Jemen" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "YT" : _Data(1) = "Mayotte" : NasjonList.Add(_Data)
        ' "YU" is at index 242. The entries are a fixed list, so a country missing here has to be
        ' added in its alphabetical place to keep the order.
        ReDim _Data(1) : _Data(0) = "YU" : _Data(1) = "Jugoslavia" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ZA" : _Data(1) = "Sør-Afrika" : NasjonList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "ZM" : _Data(1) = "Zambia" : NasjonList.Add(_Data)
        ' "ZW" is the last entry, at index 245, so NasjonList.Count is 246.
        ReDim _Data(1) : _Data(0) = "ZW" : _Data(1) = "Zimbabwe" : NasjonList.Add(_Data)

    End Sub

    ''' <summary>
    ''' Yes and no are "1" and "2", not "J"/"N". There is no entry for an unknown or empty answer.
    ''' </summary>
    Private Sub _JaNeiList()
        ' Only two entries. An answer that is neither yes nor no has no code here, so lookups for
        ' it find nothing.
        JaNeiList = New ArrayList
        Dim _Data(1) As String
        ' "1" is yes here but male in SexList. The code alone does not say which list it belongs
        ' to.
        _Data(0) = "1" : _Data(1) = "Ja" : JaNeiList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "2" : _Data(1) = "Nei" : JaNeiList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Patient-charge exemption codes, one letter each. "F" here means frikort, while in
    ''' MeldingsbekreftelseList it means only on error.
    ''' </summary>
    Private Sub _EgenandelskodeList()
        ' Seven entries with one-letter codes in alphabetical order: B, F, K, M, S, V, Y.
        EgenandelskodeList = New ArrayList
        Dim _Data(1) As String
        ' "B" occurs in no other list built by this class, so this is the only list in the class
        ' that can resolve it.
        _Data(0) = "B" : _Data(1) = "Barn under 12 år" : EgenandelskodeList.Add(_Data)
        ' "F" at index 1 is frikort. The same letter in TelekommunikasjonList is fax.
        ReDim _Data(1) : _Data(0) = "F" : _Data(1) = "Frikort" : EgenandelskodeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "K" : _Data(1) = "Krigsskade" : EgenandelskodeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "M" : _Data(1) = "Minstepensjonist" : EgenandelskodeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "S" : _Data(1) = "Supplerende stønad" : EgenandelskodeList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "V" : _Data(1) = "Vernepliktig" : EgenandelskodeList.Add(_Data)
        ' "Y" is the last entry, at index 6.
        ReDim _Data(1) : _Data(0) = "Y" : _Data(1) = "Yrkesskade" : EgenandelskodeList.Add(_Data)
    End Sub

    ''' <summary>
    ''' Same contents as MeldingsTypeList, built separately, so changes to one list do not appear in
    ''' the other.
    ''' </summary>
    Private Sub _ProcessingStatusList()
        ' Built last in the constructor. Its three entries are equal to MeldingsTypeList's but
        ' stored in new arrays.
        ProcessingStatusList = New ArrayList
        Dim _Data(1) As String
        ' "T" at index 0 here is also at index 0 in MeldingsTypeList and at index 3 in
        ' SvarprioritetList.
        _Data(0) = "T" : _Data(1) = "Opplæring" : ProcessingStatusList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "P" : _Data(1) = "Produksjon" : ProcessingStatusList.Add(_Data)
        ReDim _Data(1) : _Data(0) = "D" : _Data(1) = "Debugging" : ProcessingStatusList.Add(_Data)
    End Sub

End Class

End Namespace
