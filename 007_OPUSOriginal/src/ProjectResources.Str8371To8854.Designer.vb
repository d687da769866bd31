Partial Public Class ProjectResources

    Public Shared ReadOnly Property str8371() As String
        Get
            Return ResourceManager.GetString("str8371", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8372() As String
        Get
            Return ResourceManager.GetString("str8372", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8373() As String
        Get
            Return ResourceManager.GetString("str8373", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8374() As String
        Get
            Return ResourceManager.GetString("str8374", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8375() As String
        Get
            Return ResourceManager.GetString("str8375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8376() As String
        Get
            Return ResourceManager.GetString("str8376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8377() As String
        Get
            Return ResourceManager.GetString("str8377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8378() As String
        Get
            Return ResourceManager.GetString("str8378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8379() As String
        Get
            Return ResourceManager.GetString("str8379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str838() As String
        Get
            Return ResourceManager.GetString("str838", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8380() As String
        Get
            Return ResourceManager.GetString("str8380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8381() As String
        Get
            Return ResourceManager.GetString("str8381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8382() As String
        Get
            Return ResourceManager.GetString("str8382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8383() As String
        Get
            Return ResourceManager.GetString("str8383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8384() As String
        Get
            Return ResourceManager.GetString("str8384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8385() As String
        Get
            Return ResourceManager.GetString("str8385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8386() As String
        Get
            Return ResourceManager.GetString("str8386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8387() As String
        Get
            Return ResourceManager.GetString("str8387", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8388() As String
        Get
            Return ResourceManager.GetString("str8388", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8389() As String
        Get
            Return ResourceManager.GetString("str8389", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str839() As String
        Get
            Return ResourceManager.GetString("str839", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8390() As String
        Get
            Return ResourceManager.GetString("str8390", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8391() As String
        Get
            Return ResourceManager.GetString("str8391", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8392() As String
        Get
            Return ResourceManager.GetString("str8392", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8393() As String
        Get
            Return ResourceManager.GetString("str8393", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8394() As String
        Get
            Return ResourceManager.GetString("str8394", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8395() As String
        Get
            Return ResourceManager.GetString("str8395", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8396() As String
        Get
            Return ResourceManager.GetString("str8396", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8397() As String
        Get
            Return ResourceManager.GetString("str8397", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8398() As String
        Get
            Return ResourceManager.GetString("str8398", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8399() As String
        Get
            Return ResourceManager.GetString("str8399", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str84() As String
        Get
            Return ResourceManager.GetString("str84", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str840() As String
        Get
            Return ResourceManager.GetString("str840", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8400() As String
        Get
            Return ResourceManager.GetString("str8400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8401() As String
        Get
            Return ResourceManager.GetString("str8401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8402() As String
        Get
            Return ResourceManager.GetString("str8402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8403() As String
        Get
            Return ResourceManager.GetString("str8403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8404() As String
        Get
            Return ResourceManager.GetString("str8404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8405() As String
        Get
            Return ResourceManager.GetString("str8405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8406() As String
        Get
            Return ResourceManager.GetString("str8406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8407() As String
        Get
            Return ResourceManager.GetString("str8407", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8408() As String
        Get
            Return ResourceManager.GetString("str8408", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8409() As String
        Get
            Return ResourceManager.GetString("str8409", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str841() As String
        Get
            Return ResourceManager.GetString("str841", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8410() As String
        Get
            Return ResourceManager.GetString("str8410", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8411() As String
        Get
            Return ResourceManager.GetString("str8411", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8412() As String
        Get
            Return ResourceManager.GetString("str8412", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8413() As String
        Get
            Return ResourceManager.GetString("str8413", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8414() As String
        Get
            Return ResourceManager.GetString("str8414", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8415() As String
        Get
            Return ResourceManager.GetString("str8415", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8416() As String
        Get
            Return ResourceManager.GetString("str8416", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8417() As String
        Get
            Return ResourceManager.GetString("str8417", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8418() As String
        Get
            Return ResourceManager.GetString("str8418", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8419() As String
        Get
            Return ResourceManager.GetString("str8419", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str842() As String
        Get
            Return ResourceManager.GetString("str842", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8420() As String
        Get
            Return ResourceManager.GetString("str8420", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8421() As String
        Get
            Return ResourceManager.GetString("str8421", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8422() As String
        Get
            Return ResourceManager.GetString("str8422", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8423() As String
        Get
            Return ResourceManager.GetString("str8423", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8424() As String
        Get
            Return ResourceManager.GetString("str8424", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8425() As String
        Get
            Return ResourceManager.GetString("str8425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8426() As String
        Get
            Return ResourceManager.GetString("str8426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8427() As String
        Get
            Return ResourceManager.GetString("str8427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8428() As String
        Get
            Return ResourceManager.GetString("str8428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8429() As String
        Get
            Return ResourceManager.GetString("str8429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str843() As String
        Get
            Return ResourceManager.GetString("str843", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8430() As String
        Get
            Return ResourceManager.GetString("str8430", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8431() As String
        Get
            Return ResourceManager.GetString("str8431", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8432() As String
        Get
            Return ResourceManager.GetString("str8432", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8433() As String
        Get
            Return ResourceManager.GetString("str8433", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8434() As String
        Get
            Return ResourceManager.GetString("str8434", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8435() As String
        Get
            Return ResourceManager.GetString("str8435", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8436() As String
        Get
            Return ResourceManager.GetString("str8436", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8437() As String
        Get
            Return ResourceManager.GetString("str8437", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8438() As String
        Get
            Return ResourceManager.GetString("str8438", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8439() As String
        Get
            Return ResourceManager.GetString("str8439", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str844() As String
        Get
            Return ResourceManager.GetString("str844", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8440() As String
        Get
            Return ResourceManager.GetString("str8440", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8441() As String
        Get
            Return ResourceManager.GetString("str8441", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8442() As String
        Get
            Return ResourceManager.GetString("str8442", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8443() As String
        Get
            Return ResourceManager.GetString("str8443", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8444() As String
        Get
            Return ResourceManager.GetString("str8444", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8445() As String
        Get
            Return ResourceManager.GetString("str8445", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8446() As String
        Get
            Return ResourceManager.GetString("str8446", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8447() As String
        Get
            Return ResourceManager.GetString("str8447", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8448() As String
        Get
            Return ResourceManager.GetString("str8448", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8449() As String
        Get
            Return ResourceManager.GetString("str8449", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str845() As String
        Get
            Return ResourceManager.GetString("str845", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8450() As String
        Get
            Return ResourceManager.GetString("str8450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8451() As String
        Get
            Return ResourceManager.GetString("str8451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8452() As String
        Get
            Return ResourceManager.GetString("str8452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8453() As String
        Get
            Return ResourceManager.GetString("str8453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8454() As String
        Get
            Return ResourceManager.GetString("str8454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8455() As String
        Get
            Return ResourceManager.GetString("str8455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8456() As String
        Get
            Return ResourceManager.GetString("str8456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8457() As String
        Get
            Return ResourceManager.GetString("str8457", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8458() As String
        Get
            Return ResourceManager.GetString("str8458", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8459() As String
        Get
            Return ResourceManager.GetString("str8459", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str846() As String
        Get
            Return ResourceManager.GetString("str846", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8460() As String
        Get
            Return ResourceManager.GetString("str8460", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8461() As String
        Get
            Return ResourceManager.GetString("str8461", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8462() As String
        Get
            Return ResourceManager.GetString("str8462", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8463() As String
        Get
            Return ResourceManager.GetString("str8463", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8464() As String
        Get
            Return ResourceManager.GetString("str8464", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8465() As String
        Get
            Return ResourceManager.GetString("str8465", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8466() As String
        Get
            Return ResourceManager.GetString("str8466", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8467() As String
        Get
            Return ResourceManager.GetString("str8467", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8468() As String
        Get
            Return ResourceManager.GetString("str8468", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8469() As String
        Get
            Return ResourceManager.GetString("str8469", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str847() As String
        Get
            Return ResourceManager.GetString("str847", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8470() As String
        Get
            Return ResourceManager.GetString("str8470", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8471() As String
        Get
            Return ResourceManager.GetString("str8471", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8472() As String
        Get
            Return ResourceManager.GetString("str8472", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8473() As String
        Get
            Return ResourceManager.GetString("str8473", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8474() As String
        Get
            Return ResourceManager.GetString("str8474", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8475() As String
        Get
            Return ResourceManager.GetString("str8475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8476() As String
        Get
            Return ResourceManager.GetString("str8476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8477() As String
        Get
            Return ResourceManager.GetString("str8477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8478() As String
        Get
            Return ResourceManager.GetString("str8478", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8479() As String
        Get
            Return ResourceManager.GetString("str8479", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str848() As String
        Get
            Return ResourceManager.GetString("str848", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8480() As String
        Get
            Return ResourceManager.GetString("str8480", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8481() As String
        Get
            Return ResourceManager.GetString("str8481", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8482() As String
        Get
            Return ResourceManager.GetString("str8482", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8483() As String
        Get
            Return ResourceManager.GetString("str8483", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8484() As String
        Get
            Return ResourceManager.GetString("str8484", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8485() As String
        Get
            Return ResourceManager.GetString("str8485", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8486() As String
        Get
            Return ResourceManager.GetString("str8486", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8487() As String
        Get
            Return ResourceManager.GetString("str8487", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8488() As String
        Get
            Return ResourceManager.GetString("str8488", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8489() As String
        Get
            Return ResourceManager.GetString("str8489", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str849() As String
        Get
            Return ResourceManager.GetString("str849", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8490() As String
        Get
            Return ResourceManager.GetString("str8490", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8491() As String
        Get
            Return ResourceManager.GetString("str8491", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8492() As String
        Get
            Return ResourceManager.GetString("str8492", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8493() As String
        Get
            Return ResourceManager.GetString("str8493", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8494() As String
        Get
            Return ResourceManager.GetString("str8494", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8495() As String
        Get
            Return ResourceManager.GetString("str8495", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8496() As String
        Get
            Return ResourceManager.GetString("str8496", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8497() As String
        Get
            Return ResourceManager.GetString("str8497", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8498() As String
        Get
            Return ResourceManager.GetString("str8498", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8499() As String
        Get
            Return ResourceManager.GetString("str8499", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str85() As String
        Get
            Return ResourceManager.GetString("str85", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str850() As String
        Get
            Return ResourceManager.GetString("str850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8500() As String
        Get
            Return ResourceManager.GetString("str8500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8501() As String
        Get
            Return ResourceManager.GetString("str8501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8502() As String
        Get
            Return ResourceManager.GetString("str8502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8503() As String
        Get
            Return ResourceManager.GetString("str8503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8504() As String
        Get
            Return ResourceManager.GetString("str8504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8505() As String
        Get
            Return ResourceManager.GetString("str8505", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8506() As String
        Get
            Return ResourceManager.GetString("str8506", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8507() As String
        Get
            Return ResourceManager.GetString("str8507", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8508() As String
        Get
            Return ResourceManager.GetString("str8508", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8509() As String
        Get
            Return ResourceManager.GetString("str8509", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str851() As String
        Get
            Return ResourceManager.GetString("str851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8510() As String
        Get
            Return ResourceManager.GetString("str8510", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8511() As String
        Get
            Return ResourceManager.GetString("str8511", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8512() As String
        Get
            Return ResourceManager.GetString("str8512", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8513() As String
        Get
            Return ResourceManager.GetString("str8513", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8514() As String
        Get
            Return ResourceManager.GetString("str8514", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8515() As String
        Get
            Return ResourceManager.GetString("str8515", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8516() As String
        Get
            Return ResourceManager.GetString("str8516", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8517() As String
        Get
            Return ResourceManager.GetString("str8517", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8518() As String
        Get
            Return ResourceManager.GetString("str8518", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8519() As String
        Get
            Return ResourceManager.GetString("str8519", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str852() As String
        Get
            Return ResourceManager.GetString("str852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str853() As String
        Get
            Return ResourceManager.GetString("str853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str854() As String
        Get
            Return ResourceManager.GetString("str854", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str855() As String
        Get
            Return ResourceManager.GetString("str855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8550() As String
        Get
            Return ResourceManager.GetString("str8550", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8551() As String
        Get
            Return ResourceManager.GetString("str8551", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8552() As String
        Get
            Return ResourceManager.GetString("str8552", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8553() As String
        Get
            Return ResourceManager.GetString("str8553", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8554() As String
        Get
            Return ResourceManager.GetString("str8554", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8555() As String
        Get
            Return ResourceManager.GetString("str8555", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8556() As String
        Get
            Return ResourceManager.GetString("str8556", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8557() As String
        Get
            Return ResourceManager.GetString("str8557", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str856() As String
        Get
            Return ResourceManager.GetString("str856", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str857() As String
        Get
            Return ResourceManager.GetString("str857", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8574() As String
        Get
            Return ResourceManager.GetString("str8574", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8575() As String
        Get
            Return ResourceManager.GetString("str8575", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8576() As String
        Get
            Return ResourceManager.GetString("str8576", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8577() As String
        Get
            Return ResourceManager.GetString("str8577", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8578() As String
        Get
            Return ResourceManager.GetString("str8578", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8579() As String
        Get
            Return ResourceManager.GetString("str8579", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str858() As String
        Get
            Return ResourceManager.GetString("str858", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8580() As String
        Get
            Return ResourceManager.GetString("str8580", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str859() As String
        Get
            Return ResourceManager.GetString("str859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str86() As String
        Get
            Return ResourceManager.GetString("str86", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str860() As String
        Get
            Return ResourceManager.GetString("str860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8600() As String
        Get
            Return ResourceManager.GetString("str8600", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8601() As String
        Get
            Return ResourceManager.GetString("str8601", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8602() As String
        Get
            Return ResourceManager.GetString("str8602", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8603() As String
        Get
            Return ResourceManager.GetString("str8603", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8604() As String
        Get
            Return ResourceManager.GetString("str8604", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8605() As String
        Get
            Return ResourceManager.GetString("str8605", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8606() As String
        Get
            Return ResourceManager.GetString("str8606", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8607() As String
        Get
            Return ResourceManager.GetString("str8607", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str861() As String
        Get
            Return ResourceManager.GetString("str861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str862() As String
        Get
            Return ResourceManager.GetString("str862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8625() As String
        Get
            Return ResourceManager.GetString("str8625", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8626() As String
        Get
            Return ResourceManager.GetString("str8626", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str863() As String
        Get
            Return ResourceManager.GetString("str863", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str864() As String
        Get
            Return ResourceManager.GetString("str864", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str865() As String
        Get
            Return ResourceManager.GetString("str865", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8650() As String
        Get
            Return ResourceManager.GetString("str8650", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8651() As String
        Get
            Return ResourceManager.GetString("str8651", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8652() As String
        Get
            Return ResourceManager.GetString("str8652", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8653() As String
        Get
            Return ResourceManager.GetString("str8653", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8654() As String
        Get
            Return ResourceManager.GetString("str8654", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8655() As String
        Get
            Return ResourceManager.GetString("str8655", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8656() As String
        Get
            Return ResourceManager.GetString("str8656", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8657() As String
        Get
            Return ResourceManager.GetString("str8657", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str866() As String
        Get
            Return ResourceManager.GetString("str866", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str867() As String
        Get
            Return ResourceManager.GetString("str867", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8675() As String
        Get
            Return ResourceManager.GetString("str8675", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8676() As String
        Get
            Return ResourceManager.GetString("str8676", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8677() As String
        Get
            Return ResourceManager.GetString("str8677", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str868() As String
        Get
            Return ResourceManager.GetString("str868", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str869() As String
        Get
            Return ResourceManager.GetString("str869", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str87() As String
        Get
            Return ResourceManager.GetString("str87", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str870() As String
        Get
            Return ResourceManager.GetString("str870", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8700() As String
        Get
            Return ResourceManager.GetString("str8700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8701() As String
        Get
            Return ResourceManager.GetString("str8701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8702() As String
        Get
            Return ResourceManager.GetString("str8702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8703() As String
        Get
            Return ResourceManager.GetString("str8703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8705() As String
        Get
            Return ResourceManager.GetString("str8705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8706() As String
        Get
            Return ResourceManager.GetString("str8706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str871() As String
        Get
            Return ResourceManager.GetString("str871", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str872() As String
        Get
            Return ResourceManager.GetString("str872", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8728() As String
        Get
            Return ResourceManager.GetString("str8728", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str873() As String
        Get
            Return ResourceManager.GetString("str873", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str874() As String
        Get
            Return ResourceManager.GetString("str874", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str875() As String
        Get
            Return ResourceManager.GetString("str875", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8750() As String
        Get
            Return ResourceManager.GetString("str8750", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8751() As String
        Get
            Return ResourceManager.GetString("str8751", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8752() As String
        Get
            Return ResourceManager.GetString("str8752", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8753() As String
        Get
            Return ResourceManager.GetString("str8753", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str876() As String
        Get
            Return ResourceManager.GetString("str876", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str877() As String
        Get
            Return ResourceManager.GetString("str877", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8775() As String
        Get
            Return ResourceManager.GetString("str8775", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8776() As String
        Get
            Return ResourceManager.GetString("str8776", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8777() As String
        Get
            Return ResourceManager.GetString("str8777", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8778() As String
        Get
            Return ResourceManager.GetString("str8778", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8779() As String
        Get
            Return ResourceManager.GetString("str8779", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str878() As String
        Get
            Return ResourceManager.GetString("str878", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8780() As String
        Get
            Return ResourceManager.GetString("str8780", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8781() As String
        Get
            Return ResourceManager.GetString("str8781", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8782() As String
        Get
            Return ResourceManager.GetString("str8782", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8783() As String
        Get
            Return ResourceManager.GetString("str8783", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8784() As String
        Get
            Return ResourceManager.GetString("str8784", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8785() As String
        Get
            Return ResourceManager.GetString("str8785", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8786() As String
        Get
            Return ResourceManager.GetString("str8786", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8787() As String
        Get
            Return ResourceManager.GetString("str8787", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8788() As String
        Get
            Return ResourceManager.GetString("str8788", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8789() As String
        Get
            Return ResourceManager.GetString("str8789", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str879() As String
        Get
            Return ResourceManager.GetString("str879", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8790() As String
        Get
            Return ResourceManager.GetString("str8790", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str88() As String
        Get
            Return ResourceManager.GetString("str88", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str880() As String
        Get
            Return ResourceManager.GetString("str880", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8800() As String
        Get
            Return ResourceManager.GetString("str8800", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8801() As String
        Get
            Return ResourceManager.GetString("str8801", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8802() As String
        Get
            Return ResourceManager.GetString("str8802", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8803() As String
        Get
            Return ResourceManager.GetString("str8803", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8804() As String
        Get
            Return ResourceManager.GetString("str8804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8805() As String
        Get
            Return ResourceManager.GetString("str8805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8806() As String
        Get
            Return ResourceManager.GetString("str8806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8807() As String
        Get
            Return ResourceManager.GetString("str8807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8808() As String
        Get
            Return ResourceManager.GetString("str8808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8809() As String
        Get
            Return ResourceManager.GetString("str8809", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str881() As String
        Get
            Return ResourceManager.GetString("str881", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8810() As String
        Get
            Return ResourceManager.GetString("str8810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8811() As String
        Get
            Return ResourceManager.GetString("str8811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8812() As String
        Get
            Return ResourceManager.GetString("str8812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8813() As String
        Get
            Return ResourceManager.GetString("str8813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8814() As String
        Get
            Return ResourceManager.GetString("str8814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8815() As String
        Get
            Return ResourceManager.GetString("str8815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8816() As String
        Get
            Return ResourceManager.GetString("str8816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8817() As String
        Get
            Return ResourceManager.GetString("str8817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8818() As String
        Get
            Return ResourceManager.GetString("str8818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8819() As String
        Get
            Return ResourceManager.GetString("str8819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str882() As String
        Get
            Return ResourceManager.GetString("str882", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8820() As String
        Get
            Return ResourceManager.GetString("str8820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8821() As String
        Get
            Return ResourceManager.GetString("str8821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8822() As String
        Get
            Return ResourceManager.GetString("str8822", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8823() As String
        Get
            Return ResourceManager.GetString("str8823", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str883() As String
        Get
            Return ResourceManager.GetString("str883", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str884() As String
        Get
            Return ResourceManager.GetString("str884", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str885() As String
        Get
            Return ResourceManager.GetString("str885", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8850() As String
        Get
            Return ResourceManager.GetString("str8850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8851() As String
        Get
            Return ResourceManager.GetString("str8851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8852() As String
        Get
            Return ResourceManager.GetString("str8852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8853() As String
        Get
            Return ResourceManager.GetString("str8853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8854() As String
        Get
            Return ResourceManager.GetString("str8854", resourceCulture)
        End Get
    End Property
End Class
