''' <summary>
''' Converts raw field values, which may be DBNull, into numbers, checkbox values and strings, and
''' creates a new Jet database file with its tables through ADOX. CreateDB creates the file with an
''' ADOX Catalog and passes that one Catalog to a sub for each table. Each table sub builds a Table
''' object, appends Column objects one at a time with their provider properties, adds the indexes
''' and finally appends the table to the catalog. The table subs skip every error with On Error
''' Resume Next, while CreateDB has no handler, so a failure to create the file reaches the caller
''' but a failure while building a table does not. The conversion helpers share no state with the
''' schema code.
''' </summary>
Module mod_Tekniker
    ''' <summary>
    ''' Module-level Public variable, shared across the whole program. It stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Public strTekniker As String


    '----------------------------------------------------------------------------------------------------
    ' Konverterer til nummer, hvis strengen ikke kan omforemes, blir returverdien 0
    '----------------------------------------------------------------------------------------------------
    Public Function BNum(ByVal str_Renamed As Object) As Double
        ' If the assignment below fails, the function keeps its default value of 0. So every input
        ' yields a number and no error reaches the caller.
        On Error Resume Next

        ' IsNumeric and the conversion to Double follow the current culture. Examples: "42" gives
        ' 42, "abc" gives 0 and DBNull gives 0. Whether "12,5" counts as a number depends on the
        ' decimal separator of that culture.
        If IsDBNull(str_Renamed) = True Or Not (IsNumeric(str_Renamed) = True) Then
            ' Or does not short-circuit, so both tests run for every input. A value that fails
            ' either test yields 0, so the caller cannot tell a stored 0 from a missing or
            ' non-numeric value. For example, BNum("") and BNum(DBNull.Value) both return 0.
            BNum = 0
        Else
            ' Assigning the Object to the Double result is an implicit late-bound conversion,
            ' which compiles only with Option Strict Off. A numeric string such as "7" becomes
            ' 7.0, and an Integer 3 becomes 3.0.
            BNum = str_Renamed
        End If
    End Function

    ''' <summary>
    ''' Works like BNum, but returns DBNull instead of 0 for a value that is missing or not numeric.
    ''' Use it when a blank input should be stored as NULL rather than as 0.
    ''' </summary>
    Public Function BNumNull(ByVal str_Renamed As Object) As Object
        ' If the assignment fails, the Object result stays Nothing, not DBNull.
        On Error Resume Next

        ' The test is the same as in BNum, so the two functions accept exactly the same inputs and
        ' differ only in what they give for a rejected one. For example, BNumNull("") yields
        ' DBNull.Value where BNum("") yields 0, and a field written from it ends up NULL instead
        ' of 0.
        If IsDBNull(str_Renamed) = True Or Not (IsNumeric(str_Renamed) = True) Then
            BNumNull = System.DBNull.Value
        Else
            ' The value is returned as it was passed, not converted to a number. A numeric string
            ' stays a string, and the database converts it when it is written.
            BNumNull = str_Renamed
        End If
    End Function

    '----------------------------------------------------------------------------------------------------
    ' Konverterer til verdien i checkbox
    '----------------------------------------------------------------------------------------------------
    Public Function BChk(ByVal str_Renamed As Object) As Double
        ' Errors from the late-bound comparison below do not reach the caller, so a form can pass
        ' any field value here without its own error handling.
        On Error Resume Next

        ' DBNull counts as unchecked, so a missing value never raises an error here.
        If IsDBNull(str_Renamed) = True Then
            BChk = 0
        Else
            ' The comparison is late bound. A Boolean True gives 1, and so does -1, because -1
            ' compares equal to True. False gives 0.
            If str_Renamed = True Then
                ' A ticked value gives 1, not the -1 that Visual Basic uses for True. A caller
                ' storing this number therefore gets 1 or 0, never -1.
                BChk = 1
            Else
                BChk = 0
            End If
        End If
    End Function

    '----------------------------------------------------------------------------------------------------
    'Konverterer til streng.
    '----------------------------------------------------------------------------------------------------
    Public Function BStr(ByVal str_Renamed As Object) As String
        ' No error from the conversion below reaches the caller, so callers can use the result
        ' directly without their own error handling.
        On Error Resume Next

        ' DBNull and zero-length input both map to "", so a caller never gets DBNull back and can
        ' concatenate or compare the result directly.
        If IsDBNull(str_Renamed) = True Then
            BStr = ""
        ElseIf Len(str_Renamed) = 0 Then
            BStr = ""
        Else
            ' A value that is not a string is turned into text by late-bound conversion using the
            ' current culture. For example, the number 12.5 becomes "12.5" or "12,5" depending on
            ' the decimal separator.
            BStr = str_Renamed
        End If
    End Function

    ''' <summary>
    ''' Builds a new, empty Jet database at sPath holding the Kontakt, TJournal and TSkjema tables.
    ''' sPath is passed ByRef but is never changed here.
    ''' </summary>
    Public Sub CreateDB(ByRef sPath As String)
        Dim Cat As ADOX.Catalog

        ' The same Catalog, and through it the same connection opened by Create, is handed to
        ' every table sub, so all three tables end up in the one file at sPath.
        Cat = New ADOX.Catalog
        ' Create fails when a file already exists at sPath. This sub has no error handler, so that
        ' failure and any bad path reach the caller, and no table is built. sPath is inserted into
        ' the connection string as it is, so it must not contain a semicolon.
        Cat.Create("Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & sPath & ";Locale Identifier=0x00000414")

        ' Oppretter Tabeller
        Call CreateTable_Kontakt(Cat)
        ' The tables are built in a fixed order, but no step depends on an earlier one. No
        ' relationship or foreign key is defined between the tables, so the order does not change
        ' the resulting schema.
        Call CreateTable_TJournal(Cat)
        ' TSkjema is built by CreateTable_TSkjema, the sub without the trailing underscore.
        Call CreateTable_TSkjema(Cat)

        ' Closing the connection that Create opened releases this catalog's hold on the new file.
        ' The line is reached even when a table failed, because the table subs never raise.
        Cat.ActiveConnection.Close()
        ' Clearing the reference drops the Catalog. sPath is left as the caller passed it.
        Cat = Nothing

    End Sub

    ''' <summary>
    ''' Defines the Kontakt table with an auto-numbered ID, the numeric fields RID and KundeNr,
    ''' name, address, phone and note text, and four indexes.
    ''' </summary>
    Private Sub CreateTable_Kontakt(ByRef Cat As ADOX.Catalog)
        ' Every failing step in this sub is skipped without a message. If one property cannot be
        ' set, its column is still appended with the other settings. If the final table append
        ' fails, the table is missing and CreateDB still returns normally.
        On Error Resume Next

        Dim Tbl As ADOX.Table
        Dim Col As ADOX.Column
        Dim Ind As ADOX.Index
        ' The Table object lives only in memory until Cat.Tables.Append at the end of this sub.
        ' Every column and index added before that is written to the file together with the table
        ' in that one call.
        Tbl = New ADOX.Table
        Tbl.Name = "Kontakt"
        ' The table is bound to the catalog first so that the columns and indexes appended below
        ' are created through the Jet provider.
        Tbl.ParentCatalog = Cat

        Col = New ADOX.Column
        Col.Name = "ID"
        ' The column must be bound to the catalog before its Properties are read. AutoIncrement,
        ' Nullable and the Jet OLEDB properties belong to the provider and only exist once
        ' ParentCatalog is set.
        Col.ParentCatalog = Cat
        ' adInteger is a 4-byte Jet Long Integer, from -2147483648 to 2147483647. RID, KundeNr and
        ' every other adInteger column in these subs share that range.
        Col.Type = ADOX.DataTypeEnum.adInteger
        ' Jet fills this column itself with increasing Long values, so inserts should leave ID
        ' out. The primary key below makes ID required whatever the Nullable setting says.
        Col.Properties("AutoIncrement").Value = True
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        ' DefinedSize 4 matches the byte width of a Long Integer. It is set for consistency, since
        ' the type already fixes the size.
        Col.DefinedSize = 4
        ' Columns are appended in the order of these blocks, and that becomes the field order in
        ' the table, so SELECT * returns ID first and Info last.
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        ' The reference is cleared so the next block starts from a new Column object, not from the
        ' one just appended.
        Col = Nothing

        Col = New ADOX.Column
        ' RID is a Long with default 0 and gets a non-unique index further down, so any number of
        ' rows may share one RID value.
        Col.Name = "RID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        ' Numeric defaults are given as strings because Jet stores DefaultValue as an expression
        ' text. "0" applies only when an insert leaves the column out.
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' KundeNr has the same shape as RID, but the unique KundeNr index below allows each value,
        ' including the default 0, in only one row.
        Col.Name = "KundeNr"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' ENavn, FNavn, Firma, Adr1 and Adr2 share this setup: Unicode text columns of up to 50
        ' characters that accept both NULL and "".
        Col.Name = "ENavn"
        Col.ParentCatalog = Cat
        ' adVarWChar gives a Jet Text column. Its DefinedSize counts characters, and Jet allows at
        ' most 255, which is why the long texts further down use memo columns.
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        ' Without this property Jet rejects an empty string in a text column. With it, "" is
        ' stored as a value of its own, apart from NULL. BStr returns "" for NULL, and the result
        ' can be written back here.
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "FNavn"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Firma"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Adr1"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Adr2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Post"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        ' Post holds at most 4 characters. Longer text cannot be stored in this column.
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' EMail follows the name columns but has room for 100 characters, twice the width of the
        ' name and address fields.
        Col.Name = "EMail"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 100
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Merknad"
        Col.ParentCatalog = Cat
        ' adLongVarWChar creates a Jet memo column. It takes no DefinedSize, which is why none is
        ' set.
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Tlf1, Tlf2, Mobil and TlfPriv are text, not numbers, each up to 20 characters. Leading
        ' zeros, spaces and plus signs are therefore kept as typed, and no numeric check is
        ' applied.
        Col.Name = "Tlf1"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 20
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Tlf2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 20
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Mobil"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 20
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "TlfPriv"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 20
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Info is a second memo column next to Merknad with the same settings, so both can hold
        ' text of any length, including "".
        Col.Name = "Info"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        ' Unique index. A second row with a KundeNr that is already in use is rejected on insert.
        ' KundeNr defaults to 0, so only one row may be saved without giving it a value.
        Ind = New ADOX.Index
        Ind.Name = "KundeNr"
        Ind.Unique = True
        Ind.PrimaryKey = False
        ' The index covers the single column KundeNr, so uniqueness is checked on that value
        ' alone. Two rows that differ in every other field are still rejected if their KundeNr
        ' values match.
        Ind.Columns.Append("KundeNr", ADOX.DataTypeEnum.adVarWChar)
        ' Missing.Value fills the optional second argument, because the index already holds its
        ' column list.
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        Ind = New ADOX.Index
        ' The Post index is not unique, so it helps lookups and sorting by the 4-character Post
        ' value and allows any number of rows with the same Post.
        Ind.Name = "Post"
        Ind.Unique = False
        Ind.PrimaryKey = False
        Ind.Columns.Append("Post", ADOX.DataTypeEnum.adVarWChar)
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        ' Jet treats a primary key as unique and non-null. ID is the only key column, so rows are
        ' found by ID and not by KundeNr.
        Ind = New ADOX.Index
        Ind.Name = "PrimaryKey"
        Ind.Unique = True
        Ind.PrimaryKey = True
        Ind.Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        Ind = New ADOX.Index
        ' RID is indexed without uniqueness, so several contacts can share one RID while lookups
        ' by RID still go through the index.
        Ind.Name = "RID"
        Ind.Unique = False
        Ind.PrimaryKey = False
        Ind.Columns.Append("RID", ADOX.DataTypeEnum.adVarWChar)
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        ' Only this call writes Kontakt into the database. If an earlier column or index append
        ' failed, the table is still created without it, and nothing reports the difference.
        Cat.Tables.Append(Tbl)


    End Sub

    ''' <summary>
    ''' Defines the TJournal table. Each row holds a SkjemaID, a tooth number (Tann), a code (Kode)
    ''' and three Yes/No fields. The only index is the primary key on ID.
    ''' </summary>
    Private Sub CreateTable_TJournal(ByRef Cat As ADOX.Catalog)
        ' As in CreateTable_Kontakt, errors are skipped one statement at a time. A column whose
        ' setup fails may be missing or incomplete while the rest of TJournal is still created.
        On Error Resume Next

        Dim Tbl As ADOX.Table
        Dim Col As ADOX.Column
        Dim Ind As ADOX.Index
        Tbl = New ADOX.Table
        Tbl.Name = "TJournal"
        Tbl.ParentCatalog = Cat

        Col = New ADOX.Column
        Col.Name = "ID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("AutoIncrement").Value = True
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' SkjemaID is a plain Long with default 0 and no index. No foreign key is defined for it,
        ' so Jet accepts any Long value here without checking another table.
        Col.Name = "SkjemaID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Tann and Kode, like SkjemaID, default to 0. A row inserted without them reads back 0,
        ' not NULL, while an explicit NULL is still accepted because Nullable is True.
        Col.Name = "Tann"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Kode"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Imp"
        Col.ParentCatalog = Cat
        ' Jet Yes/No columns never hold NULL, so Nullable is not set. A read returns True or
        ' False, which BChk maps to 1 or 0.
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        ' DefinedSize 1 is given for every Yes/No column in these subs. Jet keeps a Yes/No value
        ' as a single bit, and the type alone fixes the storage.
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Feste and Klamme repeat the Imp setup, so each TJournal row carries three independent
        ' Yes/No flags next to its numeric fields.
        Col.Name = "Feste"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Klamme"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Ind = New ADOX.Index
        ' The primary key on ID is the only index of TJournal, so filters on SkjemaID, Tann or
        ' Kode are not backed by any index defined here.
        Ind.Name = "PrimaryKey"
        Ind.Unique = True
        Ind.PrimaryKey = True
        Ind.Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        Cat.Tables.Append(Tbl)

    End Sub

    ''' <summary>
    ''' Builds a TSkjema table with fewer columns than CreateTable_TSkjema. Here Modeller is a Long,
    ''' TannMerk defaults to "00000000", and the Bok, Bilde1 to Bilde3, Status, Referanse,
    ''' disinfection, impression, price, colour, measurement and chk columns are absent.
    ''' </summary>
    Private Sub CreateTable_TSkjema_(ByRef Cat As ADOX.Catalog)
        On Error Resume Next

        Dim Tbl As ADOX.Table
        Dim Col As ADOX.Column
        Dim Ind As ADOX.Index
        Tbl = New ADOX.Table
        ' Both TSkjema subs use the table name "TSkjema". Jet table names are unique within a
        ' database, so a catalog can hold the result of only one of them.
        Tbl.Name = "TSkjema"
        Tbl.ParentCatalog = Cat

        Col = New ADOX.Column
        Col.Name = "ID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("AutoIncrement").Value = True
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' KID and WID are Long columns that default to 0, with no index and no foreign key. Jet
        ' does not check their values against any other table.
        Col.Name = "KID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "WID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' OrdreID and JobbNr follow the same Long, default 0 setup. Neither is unique, so several
        ' rows may carry the same order or job number.
        Col.Name = "OrdreID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "JobbNr"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Ferdig"
        Col.ParentCatalog = Cat
        ' adDate maps to a Jet Date/Time column, an 8-byte value. NULL means the date has not been
        ' set. Read it with a DBNull check before converting.
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Provet and Ut use the same Date/Time setup as Ferdig, so each of the three dates can be
        ' NULL independently of the others.
        Col.Name = "Provet"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Ut"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Arbeid, Farge, Kommentar and Vedlegg are memo columns that accept "", so their text has
        ' no 255-character limit.
        Col.Name = "Arbeid"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Farge"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Kommentar"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Vedlegg"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Bitt is a Yes/No column like the others in this table. It cannot be NULL, so a new row
        ' always reads back a definite True or False.
        Col.Name = "Bitt"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Unlike the Yes/No Modeller in CreateTable_TSkjema, this Modeller is a Long count that
        ' defaults to 0.
        Col.Name = "Modeller"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Foto"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' AntRontgen and AntAvtrykk are Long counts defaulting to 0, so a row saved without them
        ' reads back 0 rather than NULL.
        Col.Name = "AntRontgen"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "AntAvtrykk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' PasNavn holds up to 100 characters, twice the width of the name fields in Kontakt.
        Col.Name = "PasNavn"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 100
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' PasFDato is a Date/Time column that may be NULL. Reads should check for DBNull before
        ' converting, as BNum and BStr do for their inputs.
        Col.Name = "PasFDato"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' PasNr is numeric, so a value with leading zeros loses them, and a number above
        ' 2147483647, such as a 10-digit 3000000000, does not fit in the Long.
        Col.Name = "PasNr"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "TeknKommentar"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Avsluttet"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bilde"
        Col.ParentCatalog = Cat
        ' Bilde here is a long binary column with no Allow Zero Length setting, since that
        ' property applies to text columns only.
        Col.Type = ADOX.DataTypeEnum.adLongVarBinary
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "ArbBesk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "TannMerk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        ' The default "00000000" fills all 8 characters of TannMerk, so a row inserted without
        ' TannMerk starts with eight zero characters instead of an empty string.
        Col.Properties("DefaultValue").Value = "00000000"
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Ind = New ADOX.Index
        Ind.Name = "PrimaryKey"
        Ind.Unique = True
        Ind.PrimaryKey = True
        Ind.Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        Cat.Tables.Append(Tbl)

    End Sub


    ''' <summary>
    ''' Defines the TSkjema work-order table: references, dates, text, Yes/No flags, counts and
    ''' measurements, with a primary key on ID only.
    ''' </summary>
    Private Sub CreateTable_TSkjema(ByRef Cat As ADOX.Catalog)
        ' Every step is wrapped in On Error Resume Next, so a column that fails to append leaves
        ' TSkjema without it while the remaining columns and the table are still created.
        On Error Resume Next

        Dim Tbl As ADOX.Table
        Dim Col As ADOX.Column
        Dim Ind As ADOX.Index
        Tbl = New ADOX.Table
        Tbl.Name = "TSkjema"
        Tbl.ParentCatalog = Cat

        ' The ID block matches the other tables: an auto-numbered Long that becomes the primary
        ' key at the end of this sub.
        Col = New ADOX.Column
        Col.Name = "ID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("AutoIncrement").Value = True
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        ' KID, WID, OrdreID and JobbNr have the same Long, default 0 setup as in the other TSkjema
        ' sub, with no index and no foreign key.
        Col = New ADOX.Column
        Col.Name = "KID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "WID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "OrdreID"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "JobbNr"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Ferdig"
        Col.ParentCatalog = Cat
        ' Ferdig, Provet and Ut are Date/Time columns that may be NULL, and none has a default
        ' date.
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Provet"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Ut"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Arbeid, Farge, Kommentar and Vedlegg are memo columns with Allow Zero Length, so each
        ' can hold NULL, "" or text of any length.
        Col.Name = "Arbeid"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Farge"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Kommentar"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Vedlegg"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bitt"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Modeller"
        Col.ParentCatalog = Cat
        ' In this table Modeller is a Yes/No flag. The number of models is kept separately in
        ' AntModeller.
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Foto"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' AntRontgen and AntAvtrykk are 4-byte Long counts with default 0, while AntModeller
        ' further down is a 16-bit count.
        Col.Name = "AntRontgen"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "AntAvtrykk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' PasNavn is text of up to 100 characters, and PasNr below is a Long, so a patient number
        ' must fit in 2147483647.
        Col.Name = "PasNavn"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 100
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "PasFDato"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adDate
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "PasNr"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adInteger
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "TeknKommentar"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Avsluttet is a Yes/No column. A row read back always reports True or False, which BChk
        ' turns into 1 or 0.
        Col.Name = "Avsluttet"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bilde"
        Col.ParentCatalog = Cat
        ' adLongVarBinary creates a Jet long binary (OLE Object) column. It holds raw bytes,
        ' unlike Bilde1 to Bilde3, which are memo text columns.
        Col.Type = ADOX.DataTypeEnum.adLongVarBinary
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' ArbBesk is another memo column with the same settings as Arbeid, placed after the binary
        ' Bilde column.
        Col.Name = "ArbBesk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bok"
        Col.ParentCatalog = Cat
        ' adSmallInt is a 16-bit Jet Integer, limited to -32768 through 32767. The same limit
        ' applies to Status, Avtrykkskvalitet, Plassforhold, AntModeller, FargeSkala and
        ' FargeKode.
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "TannMerk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        ' TannMerk holds at most 8 characters and defaults to an empty string.
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Bilde1, Bilde2 and Bilde3 are memo columns with Allow Zero Length, each holding text of
        ' any length, separate from the binary Bilde column.
        Col.Name = "Bilde1"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bilde2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Bilde3"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Status is a 16-bit integer with default 0, so a new row starts at 0, and any value
        ' outside -32768 to 32767 is rejected.
        Col.Name = "Status"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Referanse is a 50-character text column that accepts both NULL and "".
        Col.Name = "Referanse"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        ' Referanse and the text fields Desinfisert2, Avtrykkskvalitet2 and Omgjoring2 each hold
        ' at most 50 characters.
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' Desinfisert and Omgjoring are Yes/No flags and Avtrykkskvalitet is a small integer. Each
        ' is followed by a 50-character text column with the same name plus 2.
        Col.Name = "Desinfisert"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Desinfisert2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Avtrykkskvalitet"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Avtrykkskvalitet2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Plassforhold is a small integer defaulting to 0 and, unlike its neighbours, has no
        ' companion text column.
        Col.Name = "Plassforhold"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "Omgjoring"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "Omgjoring2"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Col.DefinedSize = 50
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' AvtaltPris is a Yes/No flag, and the amount itself goes into AvtaltPris2 just below.
        Col.Name = "AvtaltPris"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        Col.Name = "AvtaltPris2"
        Col.ParentCatalog = Cat
        ' adDouble is an 8-byte floating-point value, so amounts in AvtaltPris2 are not exact
        ' decimals. The Yes/No field AvtaltPris is stored separately.
        Col.Type = ADOX.DataTypeEnum.adDouble
        ' The default "0" gives 0 for a new row. With Double storage, a value such as 0.1 is kept
        ' as the nearest binary fraction, so sums of many amounts may show small rounding
        ' differences.
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 8
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Col = New ADOX.Column
        ' Besk is a memo column with Allow Zero Length, like ArbBesk and the Bilde1 to Bilde3
        ' columns.
        Col.Name = "Besk"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adLongVarWChar
        Col.Properties("DefaultValue").Value = ""
        Col.Properties("Nullable").Value = True
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' AntModeller is a 16-bit count with default 0. A row saved without it reads back 0, and a
        ' value above 32767 does not fit.
        Col.Name = "AntModeller"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' The chk columns from here down are Yes/No flags with the same setup. Each one is set on
        ' its own, and no constraint makes any group of them exclusive.
        Col.Name = "chkPGkrone"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkBro"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkMorrison"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkHelceram"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkInnlegg"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkProcera"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkFasetter"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkAndre"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkPorselenB"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkMetallkantB"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "MetallkantB"
        Col.ParentCatalog = Cat
        ' adSingle is a 4-byte floating-point value with about 7 significant digits. The same
        ' applies to MetallkantL. Each of these measurements has its own Yes/No flag:
        ' chkMetallkantB and chkMetallkantL.
        Col.Type = ADOX.DataTypeEnum.adSingle
        ' The default "0" means a new row stores 0 for this measurement even when chkMetallkantB
        ' is False. The flag and the value must be read together to tell an unset measurement from
        ' a real 0.
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkMetallkantL"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "MetallkantL"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSingle
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 4
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' chkPorselenNed, chkSkulderporselen, chkOcclusaltKjerne and chkOcclusaltFarge continue
        ' the run of Yes/No flags with the same setup as chkPGkrone.
        Col.Name = "chkPorselenNed"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkSkulderporselen"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkOcclusaltKjerne"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "chkOcclusaltFarge"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adBoolean
        Col.Properties("DefaultValue").Value = ""
        Col.DefinedSize = 1
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        ' FargeSkala and FargeKode are 16-bit integers defaulting to 0. No lookup table or check
        ' constraint is defined for their values, so any number in range is accepted.
        Col.Name = "FargeSkala"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing

        Col = New ADOX.Column
        Col.Name = "FargeKode"
        Col.ParentCatalog = Cat
        Col.Type = ADOX.DataTypeEnum.adSmallInt
        Col.Properties("DefaultValue").Value = "0"
        Col.Properties("Nullable").Value = True
        Col.DefinedSize = 2
        Tbl.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
        Col = Nothing


        Ind = New ADOX.Index
        ' As in the other tables, the primary key index is named PrimaryKey and covers ID alone,
        ' with Unique and PrimaryKey both set.
        Ind.Name = "PrimaryKey"
        Ind.Unique = True
        Ind.PrimaryKey = True
        ' ID is the only indexed column in TSkjema. Searches by KID, OrdreID or JobbNr are not
        ' helped by any index defined here.
        Ind.Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        ' Missing.Value fills the optional second argument, because the index already carries its
        ' column list.
        Tbl.Indexes.Append(Ind, System.Reflection.Missing.Value)

        ' As in the other table subs, a failure here is absorbed, and CreateDB finishes without
        ' TSkjema.
        Cat.Tables.Append(Tbl)

    End Sub

End Module
