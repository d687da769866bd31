Partial Public Class ProjectResources

    ''' <summary>
    ''' Every property in this class follows one pattern. It is Shared and ReadOnly, and its name
    ''' and the key string it passes are identical.
    ''' </summary>
    Public Shared ReadOnly Property str7247() As String
        Get
            ' No result is cached here. Each read performs a fresh lookup, so a culture change
            ' takes effect on the next read.
            Return ResourceManager.GetString("str7247", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The key literal in this getter must equal a name in the resource data character for
    ''' character. The compiler never checks it, so a misspelt key still builds, and the mistake
    ''' shows up only at run time as a Nothing result once every fallback culture has been searched.
    ''' </summary>
    Public Shared ReadOnly Property str7248() As String
        Get
            ' When resourceCulture is Nothing, GetString resolves against the calling thread's
            ' CurrentUICulture. When a culture is set, for example fr-CA, it tries fr-CA, then fr,
            ' then the neutral resources, and returns the first entry it finds under this key.
            Return ResourceManager.GetString("str7248", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Because the property is Shared, callers read it through the class name with no instance.
    ''' Because it has no setter, a caller can read the stored text but cannot replace it through
    ''' this property.
    ''' </summary>
    Public Shared ReadOnly Property str7249() As String
        Get
            ' GetString raises InvalidOperationException when the entry under this key is not a
            ' string. It raises MissingManifestResourceException when no usable resources can be
            ' found, neutral ones included. This getter catches neither, so both reach the caller
            ' unchanged.
            Return ResourceManager.GetString("str7249", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Properties are ordered by the text of their names, not by number. That is why str725 sits
    ''' between str7249 and str7250.
    ''' </summary>
    Public Shared ReadOnly Property str725() As String
        Get
            ' ResourceManager compares names case-sensitively unless its IgnoreCase property is
            ' turned on. By default only the exact text "str725" finds this entry, and a request
            ' for "STR725" would come back as Nothing.
            Return ResourceManager.GetString("str725", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7250 comes straight after str725 because "str725" is a prefix of "str7250", and a string
    ''' that is a prefix of another sorts before it.
    ''' </summary>
    Public Shared ReadOnly Property str7250() As String
        Get
            ' GetString matches the whole name, so "str7250" and "str725" are separate entries
            ' even though one name begins with the other. Neither key can ever return the other's
            ' text.
            Return ResourceManager.GetString("str7250", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Position in the file has no effect at run time, because each getter reaches its text only
    ''' through its own key literal. A new accessor works wherever it is placed; text order only
    ''' keeps entries easy to find.
    ''' </summary>
    Public Shared ReadOnly Property str7251() As String
        Get
            ' When str7251 exists in none of the cultures on the fallback chain, this returns
            ' Nothing rather than throwing. A caller that measures, trims or concatenates the
            ' result has to allow for Nothing.
            Return ResourceManager.GetString("str7251", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Renaming this property breaks its callers at compile time but leaves the lookup alone. The
    ''' key sent to GetString is the literal in the getter, not the property name.
    ''' </summary>
    Public Shared ReadOnly Property str7252() As String
        Get
            ' Editing only this literal silently points the property at a different resource, with
            ' no compile error. Name and key have to change together to keep the one-to-one match
            ' the class relies on.
            Return ResourceManager.GetString("str7252", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' From str7250 to str7259 all ten four-digit keys have accessors, one after another with no
    ''' gap.
    ''' </summary>
    Public Shared ReadOnly Property str7253() As String
        Get
            ' Every getter passes the same resourceCulture argument, so texts read one after
            ' another come from one culture, unless that value changes between the reads.
            Return ResourceManager.GetString("str7253", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7254() As String
        Get
            ' A String is immutable, so a caller that alters the returned text works on a new
            ' string. The next read of str7254 yields the resource value again, untouched.
            Return ResourceManager.GetString("str7254", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Because property and key names are identical, a search for "str7255" finds both the resource
    ''' entry and the accessor that reads it.
    ''' </summary>
    Public Shared ReadOnly Property str7255() As String
        Get
            Return ResourceManager.GetString("str7255", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7256() As String
        Get
            ' The key literal is never Nothing, so the ArgumentNullException that GetString raises
            ' for a Nothing name cannot come from this getter or any of its neighbours.
            Return ResourceManager.GetString("str7256", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Two members of one class cannot share a name, even when they sit in different partial
    ''' declarations. Adding a second str7257 anywhere in ProjectResources therefore fails to
    ''' compile.
    ''' </summary>
    Public Shared ReadOnly Property str7257() As String
        Get
            Return ResourceManager.GetString("str7257", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7258() As String
        Get
            ' When resourceCulture is Nothing and two threads run with different UI cultures, each
            ' thread reading str7258 can receive a different translation at the same moment.
            Return ResourceManager.GetString("str7258", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7259() As String
        Get
            ' str7259 ends the complete str725x run. The next name in text order is the
            ' three-digit str726.
            Return ResourceManager.GetString("str7259", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str726 comes after str7259 and before str7260 for the same text-order reason. "str726" sorts
    ''' after "str7259" because '6' is greater than '5' at the fifth character.
    ''' </summary>
    Public Shared ReadOnly Property str726() As String
        Get
            ' As with str725, the three-digit key str726 is its own entry. GetString never treats
            ' it as shorthand for str7260 or any other key that begins with it.
            Return ResourceManager.GetString("str726", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7260 follows str726 because "str726" is its prefix. The same rule puts str727 before
    ''' str7270 and str728 before str7280 further down.
    ''' </summary>
    Public Shared ReadOnly Property str7260() As String
        Get
            Return ResourceManager.GetString("str7260", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7260 to str7269 form another complete run of ten accessors.
    ''' </summary>
    Public Shared ReadOnly Property str7261() As String
        Get
            ' Nothing here retries, logs or replaces a failed lookup. The result of the single
            ' GetString call is the property's whole value.
            Return ResourceManager.GetString("str7261", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7262() As String
        Get
            Return ResourceManager.GetString("str7262", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7263() As String
        Get
            ' The getter returns GetString's result as it stands, with no default text, trimming
            ' or formatting. Whatever is stored under str7263 for the resolved culture is exactly
            ' what callers see.
            Return ResourceManager.GetString("str7263", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7264() As String
        Get
            Return ResourceManager.GetString("str7264", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7265() As String
        Get
            Return ResourceManager.GetString("str7265", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7266() As String
        Get
            Return ResourceManager.GetString("str7266", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7267() As String
        Get
            Return ResourceManager.GetString("str7267", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7268() As String
        Get
            Return ResourceManager.GetString("str7268", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7269 is the last of the str726x run. "str727" sorts after it because, at the digit
    ''' following "str72", '7' is greater than '6'.
    ''' </summary>
    Public Shared ReadOnly Property str7269() As String
        Get
            Return ResourceManager.GetString("str7269", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str727 lies between str7269 and str7270. It sorts after "str7269" at the digit after
    ''' "str72", and it is a prefix of "str7270".
    ''' </summary>
    Public Shared ReadOnly Property str727() As String
        Get
            ' Reading "str727" returns only the entry stored under that exact name. It never
            ' returns the text of str7270 to str7279, which follow it in the file.
            Return ResourceManager.GetString("str727", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7270 to str7279 make a third complete run of ten.
    ''' </summary>
    Public Shared ReadOnly Property str7270() As String
        Get
            Return ResourceManager.GetString("str7270", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7271() As String
        Get
            Return ResourceManager.GetString("str7271", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7272() As String
        Get
            Return ResourceManager.GetString("str7272", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7273() As String
        Get
            Return ResourceManager.GetString("str7273", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7274() As String
        Get
            ' If str7274 exists in the neutral resources but not in the resolved culture's
            ' resources, the neutral text is returned. Nothing tells the caller that fallback took
            ' place.
            Return ResourceManager.GetString("str7274", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7275() As String
        Get
            Return ResourceManager.GetString("str7275", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7276() As String
        Get
            Return ResourceManager.GetString("str7276", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7277() As String
        Get
            Return ResourceManager.GetString("str7277", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7278() As String
        Get
            Return ResourceManager.GetString("str7278", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7279 closes the str727x run. The three-digit str728 comes next for the same reason str727
    ''' followed str7269.
    ''' </summary>
    Public Shared ReadOnly Property str7279() As String
        Get
            Return ResourceManager.GetString("str7279", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str728 sorts after "str7279" because '8' is greater than '7' at the digit after "str72". It
    ''' sorts before "str7280" because it is that name's prefix.
    ''' </summary>
    Public Shared ReadOnly Property str728() As String
        Get
            Return ResourceManager.GetString("str728", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Only three four-digit keys start with str728 here: str7280, str7281 and str7282.
    ''' </summary>
    Public Shared ReadOnly Property str7280() As String
        Get
            Return ResourceManager.GetString("str7280", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7281() As String
        Get
            Return ResourceManager.GetString("str7281", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' After str7282 comes str729, since "str7282" and "str729" first differ at the digit after
    ''' "str72", where '8' is less than '9'.
    ''' </summary>
    Public Shared ReadOnly Property str7282() As String
        Get
            Return ResourceManager.GetString("str7282", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str729 is the last name in this file that starts with "str72". Every such name lies between
    ''' str7247 and here.
    ''' </summary>
    Public Shared ReadOnly Property str729() As String
        Get
            Return ResourceManager.GetString("str729", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str73 is shorter than its neighbours, yet it still sorts here. "str73" follows "str729"
    ''' because '3' is greater than '2' at the fourth character, and it precedes "str730" because it
    ''' is a prefix of it.
    ''' </summary>
    Public Shared ReadOnly Property str73() As String
        Get
            Return ResourceManager.GetString("str73", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str730() As String
        Get
            ' str730 follows str73 as its prefix, and it is in turn the prefix of str7300, which
            ' therefore comes right after it.
            Return ResourceManager.GetString("str730", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The numbering jumps from str7282 to str7300. Only keys that have a property here can be read
    ''' through this class. Reading str7290, for example, needs a new property, or a direct
    ''' ResourceManager.GetString call with that key.
    ''' </summary>
    Public Shared ReadOnly Property str7300() As String
        Get
            Return ResourceManager.GetString("str7300", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7301() As String
        Get
            Return ResourceManager.GetString("str7301", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7302() As String
        Get
            Return ResourceManager.GetString("str7302", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7303 closes the str730x run. str731 follows because, after "str73", '1' is greater than
    ''' '0'.
    ''' </summary>
    Public Shared ReadOnly Property str7303() As String
        Get
            Return ResourceManager.GetString("str7303", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str731 to str736 appear back to back because no four-digit key starting with any of
    ''' them has an accessor in this file.
    ''' </summary>
    Public Shared ReadOnly Property str731() As String
        Get
            Return ResourceManager.GetString("str731", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str732() As String
        Get
            Return ResourceManager.GetString("str732", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str733() As String
        Get
            Return ResourceManager.GetString("str733", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str734() As String
        Get
            Return ResourceManager.GetString("str734", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str735() As String
        Get
            Return ResourceManager.GetString("str735", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str74 comes after str736 because, at the digit after "str7", '4' is greater than '3'.
    ''' </summary>
    Public Shared ReadOnly Property str736() As String
        Get
            Return ResourceManager.GetString("str736", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str74 is a prefix of str7400, which is why the four-digit run starts immediately after it.
    ''' </summary>
    Public Shared ReadOnly Property str74() As String
        Get
            Return ResourceManager.GetString("str74", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys jump from str74 straight to str7400. Any key between them, such as str741, has no
    ''' accessor in this file.
    ''' </summary>
    Public Shared ReadOnly Property str7400() As String
        Get
            Return ResourceManager.GetString("str7400", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7401 is the second of only two str740x accessors.
    ''' </summary>
    Public Shared ReadOnly Property str7401() As String
        Get
            Return ResourceManager.GetString("str7401", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7401 to str7450. No accessor exists for the keys in between.
    ''' </summary>
    Public Shared ReadOnly Property str7450() As String
        Get
            Return ResourceManager.GetString("str7450", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7450 to str7456 are seven consecutive accessors.
    ''' </summary>
    Public Shared ReadOnly Property str7451() As String
        Get
            Return ResourceManager.GetString("str7451", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7452() As String
        Get
            Return ResourceManager.GetString("str7452", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7453() As String
        Get
            Return ResourceManager.GetString("str7453", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7454() As String
        Get
            Return ResourceManager.GetString("str7454", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7455() As String
        Get
            Return ResourceManager.GetString("str7455", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7456() As String
        Get
            Return ResourceManager.GetString("str7456", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7456 to str7470.
    ''' </summary>
    Public Shared ReadOnly Property str7470() As String
        Get
            Return ResourceManager.GetString("str7470", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7470 through str7489 form one unbroken run of twenty accessors, spanning the str747x
    ''' and str748x tens.
    ''' </summary>
    Public Shared ReadOnly Property str7471() As String
        Get
            Return ResourceManager.GetString("str7471", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7472() As String
        Get
            Return ResourceManager.GetString("str7472", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7473() As String
        Get
            Return ResourceManager.GetString("str7473", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7474() As String
        Get
            Return ResourceManager.GetString("str7474", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7475() As String
        Get
            Return ResourceManager.GetString("str7475", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7476() As String
        Get
            Return ResourceManager.GetString("str7476", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7477() As String
        Get
            Return ResourceManager.GetString("str7477", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7478() As String
        Get
            Return ResourceManager.GetString("str7478", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7479() As String
        Get
            Return ResourceManager.GetString("str7479", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7480 follows str7479 directly. No three-digit str748 accessor exists here, so nothing
    ''' breaks the run at this ten boundary, unlike the str726 break between str7259 and str7260.
    ''' </summary>
    Public Shared ReadOnly Property str7480() As String
        Get
            Return ResourceManager.GetString("str7480", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7481() As String
        Get
            Return ResourceManager.GetString("str7481", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7482() As String
        Get
            Return ResourceManager.GetString("str7482", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7483() As String
        Get
            Return ResourceManager.GetString("str7483", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7484() As String
        Get
            Return ResourceManager.GetString("str7484", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7485() As String
        Get
            Return ResourceManager.GetString("str7485", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7486() As String
        Get
            Return ResourceManager.GetString("str7486", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7487() As String
        Get
            Return ResourceManager.GetString("str7487", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7488() As String
        Get
            Return ResourceManager.GetString("str7488", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7489() As String
        Get
            Return ResourceManager.GetString("str7489", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str75 follows str7489 because '5' is greater than '4' at the digit after "str7". It precedes
    ''' str750 because it is that name's prefix.
    ''' </summary>
    Public Shared ReadOnly Property str75() As String
        Get
            Return ResourceManager.GetString("str75", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str750 is the only three-digit key starting with "str75" in this file. The whole str75xx
    ''' block therefore follows it without a three-digit key in between.
    ''' </summary>
    Public Shared ReadOnly Property str750() As String
        Get
            Return ResourceManager.GetString("str750", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7500 follows str750 because "str750" is a prefix of "str7500" and therefore sorts first.
    ''' </summary>
    Public Shared ReadOnly Property str7500() As String
        Get
            Return ResourceManager.GetString("str7500", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7501() As String
        Get
            Return ResourceManager.GetString("str7501", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7502() As String
        Get
            Return ResourceManager.GetString("str7502", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7503() As String
        Get
            Return ResourceManager.GetString("str7503", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7504() As String
        Get
            Return ResourceManager.GetString("str7504", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7505() As String
        Get
            Return ResourceManager.GetString("str7505", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7506() As String
        Get
            Return ResourceManager.GetString("str7506", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7507() As String
        Get
            Return ResourceManager.GetString("str7507", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7508() As String
        Get
            Return ResourceManager.GetString("str7508", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7509() As String
        Get
            ' Each getter stands alone. A key that fails to resolve affects only its own property,
            ' and every other accessor performs its own separate lookup.
            Return ResourceManager.GetString("str7509", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7500 to str7520 run unbroken, twenty-one accessors in all. The ten boundaries at
    ''' str7510 and str7520 pass without a break, because neither str751 nor str752 has an accessor.
    ''' </summary>
    Public Shared ReadOnly Property str7510() As String
        Get
            Return ResourceManager.GetString("str7510", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7511() As String
        Get
            Return ResourceManager.GetString("str7511", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7512() As String
        Get
            Return ResourceManager.GetString("str7512", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7513() As String
        Get
            Return ResourceManager.GetString("str7513", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7514() As String
        Get
            Return ResourceManager.GetString("str7514", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7515() As String
        Get
            Return ResourceManager.GetString("str7515", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7516() As String
        Get
            Return ResourceManager.GetString("str7516", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7517() As String
        Get
            Return ResourceManager.GetString("str7517", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7518() As String
        Get
            Return ResourceManager.GetString("str7518", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7519() As String
        Get
            Return ResourceManager.GetString("str7519", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7520() As String
        Get
            Return ResourceManager.GetString("str7520", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7520 to str7530, and later from str7535 to str7540.
    ''' </summary>
    Public Shared ReadOnly Property str7530() As String
        Get
            Return ResourceManager.GetString("str7530", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7531() As String
        Get
            Return ResourceManager.GetString("str7531", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7532() As String
        Get
            Return ResourceManager.GetString("str7532", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7533() As String
        Get
            Return ResourceManager.GetString("str7533", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7534() As String
        Get
            Return ResourceManager.GetString("str7534", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7535() As String
        Get
            Return ResourceManager.GetString("str7535", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7540 to str7546 form a run of seven.
    ''' </summary>
    Public Shared ReadOnly Property str7540() As String
        Get
            Return ResourceManager.GetString("str7540", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7541() As String
        Get
            Return ResourceManager.GetString("str7541", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7542() As String
        Get
            Return ResourceManager.GetString("str7542", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7543() As String
        Get
            Return ResourceManager.GetString("str7543", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7544() As String
        Get
            Return ResourceManager.GetString("str7544", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7545() As String
        Get
            Return ResourceManager.GetString("str7545", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7546() As String
        Get
            Return ResourceManager.GetString("str7546", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7550, str7555 and str7556 are the only keys between str7546 and str7560 that have
    ''' accessors.
    ''' </summary>
    Public Shared ReadOnly Property str7550() As String
        Get
            Return ResourceManager.GetString("str7550", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7555() As String
        Get
            ' If str7555 exists only in some specific culture, a read that resolves to a culture
            ' lacking it falls back to the neutral resources. If the neutral resources have no
            ' entry either, the result is Nothing.
            Return ResourceManager.GetString("str7555", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7556() As String
        Get
            Return ResourceManager.GetString("str7556", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7560 through str7570 form a run of eleven, crossing from str756x into str757x.
    ''' </summary>
    Public Shared ReadOnly Property str7560() As String
        Get
            Return ResourceManager.GetString("str7560", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7561() As String
        Get
            Return ResourceManager.GetString("str7561", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7562() As String
        Get
            Return ResourceManager.GetString("str7562", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7563() As String
        Get
            Return ResourceManager.GetString("str7563", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7564() As String
        Get
            Return ResourceManager.GetString("str7564", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7565() As String
        Get
            Return ResourceManager.GetString("str7565", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7566() As String
        Get
            Return ResourceManager.GetString("str7566", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7567() As String
        Get
            Return ResourceManager.GetString("str7567", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7568() As String
        Get
            Return ResourceManager.GetString("str7568", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7569() As String
        Get
            Return ResourceManager.GetString("str7569", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7570() As String
        Get
            Return ResourceManager.GetString("str7570", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7570 to str7578.
    ''' </summary>
    Public Shared ReadOnly Property str7578() As String
        Get
            Return ResourceManager.GetString("str7578", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7579() As String
        Get
            Return ResourceManager.GetString("str7579", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7578 through str7599 run without a gap: twenty-two accessors across the str757x,
    ''' str758x and str759x tens.
    ''' </summary>
    Public Shared ReadOnly Property str7580() As String
        Get
            Return ResourceManager.GetString("str7580", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7581() As String
        Get
            Return ResourceManager.GetString("str7581", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7582() As String
        Get
            Return ResourceManager.GetString("str7582", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7583() As String
        Get
            Return ResourceManager.GetString("str7583", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7584() As String
        Get
            Return ResourceManager.GetString("str7584", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7585() As String
        Get
            Return ResourceManager.GetString("str7585", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7586() As String
        Get
            Return ResourceManager.GetString("str7586", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7587() As String
        Get
            Return ResourceManager.GetString("str7587", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7588() As String
        Get
            Return ResourceManager.GetString("str7588", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7589() As String
        Get
            Return ResourceManager.GetString("str7589", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7590() As String
        Get
            Return ResourceManager.GetString("str7590", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7591() As String
        Get
            Return ResourceManager.GetString("str7591", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7592() As String
        Get
            Return ResourceManager.GetString("str7592", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7593() As String
        Get
            Return ResourceManager.GetString("str7593", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7594() As String
        Get
            Return ResourceManager.GetString("str7594", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7595() As String
        Get
            Return ResourceManager.GetString("str7595", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7596() As String
        Get
            Return ResourceManager.GetString("str7596", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7597() As String
        Get
            Return ResourceManager.GetString("str7597", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7598() As String
        Get
            Return ResourceManager.GetString("str7598", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7599() As String
        Get
            Return ResourceManager.GetString("str7599", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str76 follows str7599 because, at the digit after "str7", '6' is greater than '5'. It is the
    ''' prefix of str760, which comes next.
    ''' </summary>
    Public Shared ReadOnly Property str76() As String
        Get
            Return ResourceManager.GetString("str76", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str760() As String
        Get
            Return ResourceManager.GetString("str760", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7600 follows str760 for the same prefix reason as str7500 and str750.
    ''' </summary>
    Public Shared ReadOnly Property str7600() As String
        Get
            Return ResourceManager.GetString("str7600", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7601() As String
        Get
            Return ResourceManager.GetString("str7601", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7602() As String
        Get
            Return ResourceManager.GetString("str7602", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7603() As String
        Get
            Return ResourceManager.GetString("str7603", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7604() As String
        Get
            Return ResourceManager.GetString("str7604", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7605() As String
        Get
            Return ResourceManager.GetString("str7605", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7606() As String
        Get
            Return ResourceManager.GetString("str7606", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7607() As String
        Get
            Return ResourceManager.GetString("str7607", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7608() As String
        Get
            ' This property takes no culture argument. A caller that needs one specific language
            ' regardless of resourceCulture has to call ResourceManager.GetString with its own
            ' culture.
            Return ResourceManager.GetString("str7608", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7609() As String
        Get
            Return ResourceManager.GetString("str7609", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str761 breaks into the four-digit keys. It sorts after "str7609" at the digit after "str76",
    ''' '1' against '0', and it is a prefix of "str7610".
    ''' </summary>
    Public Shared ReadOnly Property str761() As String
        Get
            Return ResourceManager.GetString("str761", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7610() As String
        Get
            Return ResourceManager.GetString("str7610", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7611() As String
        Get
            Return ResourceManager.GetString("str7611", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7612() As String
        Get
            Return ResourceManager.GetString("str7612", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' No four-digit key starting with str762, str763 or str764 has an accessor here, so these
    ''' three-digit keys stand next to each other.
    ''' </summary>
    Public Shared ReadOnly Property str762() As String
        Get
            Return ResourceManager.GetString("str762", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str763() As String
        Get
            Return ResourceManager.GetString("str763", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str764() As String
        Get
            Return ResourceManager.GetString("str764", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str765 is a prefix of str7650 and so precedes it directly.
    ''' </summary>
    Public Shared ReadOnly Property str765() As String
        Get
            Return ResourceManager.GetString("str765", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7612 to str7650. The three-digit keys str762 to str765 sit in
    ''' between by text order.
    ''' </summary>
    Public Shared ReadOnly Property str7650() As String
        Get
            Return ResourceManager.GetString("str7650", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7651() As String
        Get
            Return ResourceManager.GetString("str7651", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7652() As String
        Get
            Return ResourceManager.GetString("str7652", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7653() As String
        Get
            Return ResourceManager.GetString("str7653", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7654() As String
        Get
            Return ResourceManager.GetString("str7654", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7655() As String
        Get
            Return ResourceManager.GetString("str7655", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7656() As String
        Get
            Return ResourceManager.GetString("str7656", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7657() As String
        Get
            Return ResourceManager.GetString("str7657", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str766 follows str7657 because '6' beats '5' at the digit after "str76". str767 comes next,
    ''' with '7' beating '6' at that same digit.
    ''' </summary>
    Public Shared ReadOnly Property str766() As String
        Get
            Return ResourceManager.GetString("str766", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str767() As String
        Get
            Return ResourceManager.GetString("str767", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7657 to str7670.
    ''' </summary>
    Public Shared ReadOnly Property str7670() As String
        Get
            Return ResourceManager.GetString("str7670", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7671() As String
        Get
            Return ResourceManager.GetString("str7671", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7672() As String
        Get
            Return ResourceManager.GetString("str7672", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7673() As String
        Get
            Return ResourceManager.GetString("str7673", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7674() As String
        Get
            Return ResourceManager.GetString("str7674", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str768 follows str7674 because '8' beats '7' after "str76". str769 comes right after it, and
    ''' neither has four-digit neighbours of its own before str769's run.
    ''' </summary>
    Public Shared ReadOnly Property str768() As String
        Get
            Return ResourceManager.GetString("str768", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str769 is a prefix of str7690, so the str769x run starts immediately after it.
    ''' </summary>
    Public Shared ReadOnly Property str769() As String
        Get
            Return ResourceManager.GetString("str769", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7674 to str7690.
    ''' </summary>
    Public Shared ReadOnly Property str7690() As String
        Get
            Return ResourceManager.GetString("str7690", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7691() As String
        Get
            Return ResourceManager.GetString("str7691", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7692() As String
        Get
            Return ResourceManager.GetString("str7692", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7693() As String
        Get
            Return ResourceManager.GetString("str7693", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7694() As String
        Get
            Return ResourceManager.GetString("str7694", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7695() As String
        Get
            Return ResourceManager.GetString("str7695", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7696() As String
        Get
            Return ResourceManager.GetString("str7696", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7697() As String
        Get
            Return ResourceManager.GetString("str7697", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7698() As String
        Get
            ' The property takes no arguments, so it always reads the one key str7698. A caller
            ' that picks a key at run time has to call GetString directly with the computed name.
            Return ResourceManager.GetString("str7698", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7699() As String
        Get
            Return ResourceManager.GetString("str7699", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str77 follows str7699 because '7' beats '6' at the digit after "str7". It is the prefix of
    ''' str770, which comes next.
    ''' </summary>
    Public Shared ReadOnly Property str77() As String
        Get
            Return ResourceManager.GetString("str77", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str770() As String
        Get
            Return ResourceManager.GetString("str770", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Six consecutive keys, str7700 to str7705, open the str770x run.
    ''' </summary>
    Public Shared ReadOnly Property str7700() As String
        Get
            Return ResourceManager.GetString("str7700", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7701() As String
        Get
            Return ResourceManager.GetString("str7701", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7702() As String
        Get
            Return ResourceManager.GetString("str7702", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7703() As String
        Get
            Return ResourceManager.GetString("str7703", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7704() As String
        Get
            Return ResourceManager.GetString("str7704", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7705() As String
        Get
            Return ResourceManager.GetString("str7705", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7706 has no accessor, so the sequence goes straight from str7705 to str7707.
    ''' </summary>
    Public Shared ReadOnly Property str7707() As String
        Get
            Return ResourceManager.GetString("str7707", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str771 follows str7707 because '1' beats '0' at the digit after "str77". str772 follows it,
    ''' with '2'.
    ''' </summary>
    Public Shared ReadOnly Property str771() As String
        Get
            Return ResourceManager.GetString("str771", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str772() As String
        Get
            Return ResourceManager.GetString("str772", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7707 to str7725.
    ''' </summary>
    Public Shared ReadOnly Property str7725() As String
        Get
            Return ResourceManager.GetString("str7725", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7726() As String
        Get
            Return ResourceManager.GetString("str7726", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7727() As String
        Get
            Return ResourceManager.GetString("str7727", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7728() As String
        Get
            Return ResourceManager.GetString("str7728", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str773, str774 and str775 follow str7728 one after another, each sorting after the previous
    ''' name at the digit after "str77".
    ''' </summary>
    Public Shared ReadOnly Property str773() As String
        Get
            Return ResourceManager.GetString("str773", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str774() As String
        Get
            Return ResourceManager.GetString("str774", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str775 is the prefix of str7750, so str7750 and str7751 come straight after it.
    ''' </summary>
    Public Shared ReadOnly Property str775() As String
        Get
            Return ResourceManager.GetString("str775", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Only str7750 and str7751 exist in this range, followed later by str7775 and str7776.
    ''' </summary>
    Public Shared ReadOnly Property str7750() As String
        Get
            Return ResourceManager.GetString("str7750", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7751() As String
        Get
            Return ResourceManager.GetString("str7751", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str776 follows str7751 because '6' beats '5' after "str77". str777 then precedes str7775 as
    ''' its prefix.
    ''' </summary>
    Public Shared ReadOnly Property str776() As String
        Get
            Return ResourceManager.GetString("str776", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str777() As String
        Get
            Return ResourceManager.GetString("str777", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7775() As String
        Get
            Return ResourceManager.GetString("str7775", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7776() As String
        Get
            Return ResourceManager.GetString("str7776", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str778 follows str7776 because '8' beats '7' after "str77". str779 follows it as the last
    ''' name starting with "str77".
    ''' </summary>
    Public Shared ReadOnly Property str778() As String
        Get
            Return ResourceManager.GetString("str778", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str779() As String
        Get
            Return ResourceManager.GetString("str779", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str78 follows str779 because '8' beats '7' at the digit after "str7". It is the prefix of
    ''' str780.
    ''' </summary>
    Public Shared ReadOnly Property str78() As String
        Get
            Return ResourceManager.GetString("str78", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str780() As String
        Get
            Return ResourceManager.GetString("str780", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7800 follows str780 by prefix order. The four-digit run ends at str7807 and resumes at
    ''' str7833.
    ''' </summary>
    Public Shared ReadOnly Property str7800() As String
        Get
            Return ResourceManager.GetString("str7800", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7801() As String
        Get
            Return ResourceManager.GetString("str7801", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7802() As String
        Get
            Return ResourceManager.GetString("str7802", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7803() As String
        Get
            Return ResourceManager.GetString("str7803", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7804() As String
        Get
            Return ResourceManager.GetString("str7804", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7805() As String
        Get
            Return ResourceManager.GetString("str7805", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7806() As String
        Get
            Return ResourceManager.GetString("str7806", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7807() As String
        Get
            Return ResourceManager.GetString("str7807", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str781 follows str7807 because '1' beats '0' at the digit after "str78". Neither str781 nor
    ''' str782 has four-digit companions here.
    ''' </summary>
    Public Shared ReadOnly Property str781() As String
        Get
            Return ResourceManager.GetString("str781", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str782() As String
        Get
            Return ResourceManager.GetString("str782", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str783 is a prefix of str7833, so str7833 to str7839 follow it directly.
    ''' </summary>
    Public Shared ReadOnly Property str783() As String
        Get
            Return ResourceManager.GetString("str783", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7833() As String
        Get
            Return ResourceManager.GetString("str7833", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7834() As String
        Get
            ' While resourceCulture holds a culture rather than Nothing, each read uses that
            ' culture. Changing the thread's CurrentUICulture then has no effect on what this
            ' getter returns.
            Return ResourceManager.GetString("str7834", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7835() As String
        Get
            Return ResourceManager.GetString("str7835", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7836() As String
        Get
            Return ResourceManager.GetString("str7836", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7837() As String
        Get
            Return ResourceManager.GetString("str7837", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7838() As String
        Get
            Return ResourceManager.GetString("str7838", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7839() As String
        Get
            Return ResourceManager.GetString("str7839", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str784 to str787 repeat one pattern. Each follows the last key of the previous ten and is a
    ''' prefix of the next ten, as str784 sits after str7839 and before str7840.
    ''' </summary>
    Public Shared ReadOnly Property str784() As String
        Get
            Return ResourceManager.GetString("str784", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7840() As String
        Get
            Return ResourceManager.GetString("str7840", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7841() As String
        Get
            Return ResourceManager.GetString("str7841", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7842() As String
        Get
            Return ResourceManager.GetString("str7842", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7843() As String
        Get
            Return ResourceManager.GetString("str7843", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' Keys str7840 to str7849 are a complete run of ten.
    ''' </summary>
    Public Shared ReadOnly Property str7844() As String
        Get
            Return ResourceManager.GetString("str7844", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7845() As String
        Get
            Return ResourceManager.GetString("str7845", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7846() As String
        Get
            Return ResourceManager.GetString("str7846", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7847() As String
        Get
            Return ResourceManager.GetString("str7847", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7848() As String
        Get
            Return ResourceManager.GetString("str7848", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7849() As String
        Get
            Return ResourceManager.GetString("str7849", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str785 follows str7849 because '5' beats '4' at the digit after "str78". str7850 to str7859
    ''' follow it.
    ''' </summary>
    Public Shared ReadOnly Property str785() As String
        Get
            Return ResourceManager.GetString("str785", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7850() As String
        Get
            Return ResourceManager.GetString("str7850", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7851() As String
        Get
            Return ResourceManager.GetString("str7851", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7852() As String
        Get
            Return ResourceManager.GetString("str7852", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7853() As String
        Get
            Return ResourceManager.GetString("str7853", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7854() As String
        Get
            Return ResourceManager.GetString("str7854", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7855() As String
        Get
            Return ResourceManager.GetString("str7855", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7856() As String
        Get
            Return ResourceManager.GetString("str7856", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7857() As String
        Get
            Return ResourceManager.GetString("str7857", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7858() As String
        Get
            Return ResourceManager.GetString("str7858", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7859() As String
        Get
            Return ResourceManager.GetString("str7859", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str786 sits between str7859 and str7860 by the same comparison, '6' against '5'.
    ''' </summary>
    Public Shared ReadOnly Property str786() As String
        Get
            Return ResourceManager.GetString("str786", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7860() As String
        Get
            Return ResourceManager.GetString("str7860", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7861() As String
        Get
            Return ResourceManager.GetString("str7861", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7862() As String
        Get
            Return ResourceManager.GetString("str7862", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7863() As String
        Get
            Return ResourceManager.GetString("str7863", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7864() As String
        Get
            Return ResourceManager.GetString("str7864", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7865() As String
        Get
            Return ResourceManager.GetString("str7865", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7866() As String
        Get
            Return ResourceManager.GetString("str7866", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7867() As String
        Get
            Return ResourceManager.GetString("str7867", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7868() As String
        Get
            Return ResourceManager.GetString("str7868", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7869() As String
        Get
            Return ResourceManager.GetString("str7869", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str787 sits between str7869 and str7870, '7' against '6' at the digit after "str78".
    ''' </summary>
    Public Shared ReadOnly Property str787() As String
        Get
            Return ResourceManager.GetString("str787", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7870() As String
        Get
            Return ResourceManager.GetString("str7870", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7871() As String
        Get
            Return ResourceManager.GetString("str7871", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str7872 has no accessor, so the sequence goes straight from str7871 to str7873.
    ''' </summary>
    Public Shared ReadOnly Property str7873() As String
        Get
            Return ResourceManager.GetString("str7873", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str788 and str789 follow str7873 with no four-digit keys of their own. str788 sorts after
    ''' "str7873" with '8' against '7' after "str78".
    ''' </summary>
    Public Shared ReadOnly Property str788() As String
        Get
            Return ResourceManager.GetString("str788", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' str789 is the prefix of str7890, so the final run begins right after it.
    ''' </summary>
    Public Shared ReadOnly Property str789() As String
        Get
            Return ResourceManager.GetString("str789", resourceCulture)
        End Get
    End Property
    ''' <summary>
    ''' The sequence skips from str7873 to str7890. It ends at str7896, the last key this file
    ''' exposes.
    ''' </summary>
    Public Shared ReadOnly Property str7890() As String
        Get
            Return ResourceManager.GetString("str7890", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7891() As String
        Get
            Return ResourceManager.GetString("str7891", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7892() As String
        Get
            Return ResourceManager.GetString("str7892", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7893() As String
        Get
            Return ResourceManager.GetString("str7893", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7894() As String
        Get
            Return ResourceManager.GetString("str7894", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7895() As String
        Get
            Return ResourceManager.GetString("str7895", resourceCulture)
        End Get
    End Property
    Public Shared ReadOnly Property str7896() As String
        Get
            ' Like every getter here, this leaves each failure to GetString. A missing str7896
            ' gives Nothing, while a non-string entry or absent resource data raises an exception
            ' that reaches the caller.
            Return ResourceManager.GetString("str7896", resourceCulture)
        End Get
    End Property
End Class
