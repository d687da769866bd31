Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OPUS.Kassa.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property frmAvstamning_msg_paymentbank() As String
            Get
                Return ResourceManager.GetString("frmAvstamning_msg_paymentbank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1() As String
            Get
                Return ResourceManager.GetString("str1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str10() As String
            Get
                Return ResourceManager.GetString("str10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str100() As String
            Get
                Return ResourceManager.GetString("str100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1000() As String
            Get
                Return ResourceManager.GetString("str1000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1002() As String
            Get
                Return ResourceManager.GetString("str1002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1003() As String
            Get
                Return ResourceManager.GetString("str1003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1004() As String
            Get
                Return ResourceManager.GetString("str1004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1005() As String
            Get
                Return ResourceManager.GetString("str1005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1006() As String
            Get
                Return ResourceManager.GetString("str1006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1008() As String
            Get
                Return ResourceManager.GetString("str1008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1009() As String
            Get
                Return ResourceManager.GetString("str1009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str101() As String
            Get
                Return ResourceManager.GetString("str101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1011() As String
            Get
                Return ResourceManager.GetString("str1011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1013() As String
            Get
                Return ResourceManager.GetString("str1013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1014() As String
            Get
                Return ResourceManager.GetString("str1014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1018() As String
            Get
                Return ResourceManager.GetString("str1018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str102() As String
            Get
                Return ResourceManager.GetString("str102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1020() As String
            Get
                Return ResourceManager.GetString("str1020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1022() As String
            Get
                Return ResourceManager.GetString("str1022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str103() As String
            Get
                Return ResourceManager.GetString("str103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1050() As String
            Get
                Return ResourceManager.GetString("str1050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1051() As String
            Get
                Return ResourceManager.GetString("str1051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1070() As String
            Get
                Return ResourceManager.GetString("str1070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1071() As String
            Get
                Return ResourceManager.GetString("str1071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1072() As String
            Get
                Return ResourceManager.GetString("str1072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1077() As String
            Get
                Return ResourceManager.GetString("str1077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str11() As String
            Get
                Return ResourceManager.GetString("str11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1100() As String
            Get
                Return ResourceManager.GetString("str1100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1101() As String
            Get
                Return ResourceManager.GetString("str1101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1102() As String
            Get
                Return ResourceManager.GetString("str1102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1103() As String
            Get
                Return ResourceManager.GetString("str1103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1104() As String
            Get
                Return ResourceManager.GetString("str1104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1106() As String
            Get
                Return ResourceManager.GetString("str1106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1108() As String
            Get
                Return ResourceManager.GetString("str1108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1109() As String
            Get
                Return ResourceManager.GetString("str1109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1112() As String
            Get
                Return ResourceManager.GetString("str1112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1114() As String
            Get
                Return ResourceManager.GetString("str1114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1115() As String
            Get
                Return ResourceManager.GetString("str1115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1117() As String
            Get
                Return ResourceManager.GetString("str1117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1121() As String
            Get
                Return ResourceManager.GetString("str1121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1122() As String
            Get
                Return ResourceManager.GetString("str1122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1124() As String
            Get
                Return ResourceManager.GetString("str1124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1127() As String
            Get
                Return ResourceManager.GetString("str1127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1129() As String
            Get
                Return ResourceManager.GetString("str1129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1131() As String
            Get
                Return ResourceManager.GetString("str1131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1133() As String
            Get
                Return ResourceManager.GetString("str1133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1135() As String
            Get
                Return ResourceManager.GetString("str1135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1137() As String
            Get
                Return ResourceManager.GetString("str1137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1139() As String
            Get
                Return ResourceManager.GetString("str1139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1141() As String
            Get
                Return ResourceManager.GetString("str1141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1144() As String
            Get
                Return ResourceManager.GetString("str1144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1145() As String
            Get
                Return ResourceManager.GetString("str1145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1147() As String
            Get
                Return ResourceManager.GetString("str1147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1149() As String
            Get
                Return ResourceManager.GetString("str1149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1151() As String
            Get
                Return ResourceManager.GetString("str1151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1152() As String
            Get
                Return ResourceManager.GetString("str1152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1153() As String
            Get
                Return ResourceManager.GetString("str1153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1155() As String
            Get
                Return ResourceManager.GetString("str1155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1163() As String
            Get
                Return ResourceManager.GetString("str1163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1165() As String
            Get
                Return ResourceManager.GetString("str1165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1167() As String
            Get
                Return ResourceManager.GetString("str1167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1169() As String
            Get
                Return ResourceManager.GetString("str1169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1170() As String
            Get
                Return ResourceManager.GetString("str1170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1171() As String
            Get
                Return ResourceManager.GetString("str1171", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1175() As String
            Get
                Return ResourceManager.GetString("str1175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1179() As String
            Get
                Return ResourceManager.GetString("str1179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str119() As String
            Get
                Return ResourceManager.GetString("str119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1190() As String
            Get
                Return ResourceManager.GetString("str1190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1192() As String
            Get
                Return ResourceManager.GetString("str1192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str12() As String
            Get
                Return ResourceManager.GetString("str12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str120() As String
            Get
                Return ResourceManager.GetString("str120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1203() As String
            Get
                Return ResourceManager.GetString("str1203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str121() As String
            Get
                Return ResourceManager.GetString("str121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1215() As String
            Get
                Return ResourceManager.GetString("str1215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1217() As String
            Get
                Return ResourceManager.GetString("str1217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str122() As String
            Get
                Return ResourceManager.GetString("str122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str123() As String
            Get
                Return ResourceManager.GetString("str123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str124() As String
            Get
                Return ResourceManager.GetString("str124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str125() As String
            Get
                Return ResourceManager.GetString("str125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1257() As String
            Get
                Return ResourceManager.GetString("str1257", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str126() As String
            Get
                Return ResourceManager.GetString("str126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1260() As String
            Get
                Return ResourceManager.GetString("str1260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1265() As String
            Get
                Return ResourceManager.GetString("str1265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1268() As String
            Get
                Return ResourceManager.GetString("str1268", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str127() As String
            Get
                Return ResourceManager.GetString("str127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1273() As String
            Get
                Return ResourceManager.GetString("str1273", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1277() As String
            Get
                Return ResourceManager.GetString("str1277", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1278() As String
            Get
                Return ResourceManager.GetString("str1278", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1279() As String
            Get
                Return ResourceManager.GetString("str1279", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1281() As String
            Get
                Return ResourceManager.GetString("str1281", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1283() As String
            Get
                Return ResourceManager.GetString("str1283", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1285() As String
            Get
                Return ResourceManager.GetString("str1285", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1287() As String
            Get
                Return ResourceManager.GetString("str1287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1288() As String
            Get
                Return ResourceManager.GetString("str1288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1289() As String
            Get
                Return ResourceManager.GetString("str1289", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1291() As String
            Get
                Return ResourceManager.GetString("str1291", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str13() As String
            Get
                Return ResourceManager.GetString("str13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str130() As String
            Get
                Return ResourceManager.GetString("str130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1300() As String
            Get
                Return ResourceManager.GetString("str1300", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1302() As String
            Get
                Return ResourceManager.GetString("str1302", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1303() As String
            Get
                Return ResourceManager.GetString("str1303", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1304() As String
            Get
                Return ResourceManager.GetString("str1304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1306() As String
            Get
                Return ResourceManager.GetString("str1306", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str131() As String
            Get
                Return ResourceManager.GetString("str131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1310() As String
            Get
                Return ResourceManager.GetString("str1310", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1313() As String
            Get
                Return ResourceManager.GetString("str1313", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1314() As String
            Get
                Return ResourceManager.GetString("str1314", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1315() As String
            Get
                Return ResourceManager.GetString("str1315", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1316() As String
            Get
                Return ResourceManager.GetString("str1316", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1317() As String
            Get
                Return ResourceManager.GetString("str1317", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1318() As String
            Get
                Return ResourceManager.GetString("str1318", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1319() As String
            Get
                Return ResourceManager.GetString("str1319", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str132() As String
            Get
                Return ResourceManager.GetString("str132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1332() As String
            Get
                Return ResourceManager.GetString("str1332", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1333() As String
            Get
                Return ResourceManager.GetString("str1333", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1334() As String
            Get
                Return ResourceManager.GetString("str1334", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1335() As String
            Get
                Return ResourceManager.GetString("str1335", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1336() As String
            Get
                Return ResourceManager.GetString("str1336", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1337() As String
            Get
                Return ResourceManager.GetString("str1337", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1338() As String
            Get
                Return ResourceManager.GetString("str1338", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1339() As String
            Get
                Return ResourceManager.GetString("str1339", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str134() As String
            Get
                Return ResourceManager.GetString("str134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1340() As String
            Get
                Return ResourceManager.GetString("str1340", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str135() As String
            Get
                Return ResourceManager.GetString("str135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str136() As String
            Get
                Return ResourceManager.GetString("str136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str137() As String
            Get
                Return ResourceManager.GetString("str137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1373() As String
            Get
                Return ResourceManager.GetString("str1373", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1384() As String
            Get
                Return ResourceManager.GetString("str1384", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1385() As String
            Get
                Return ResourceManager.GetString("str1385", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1391() As String
            Get
                Return ResourceManager.GetString("str1391", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1393() As String
            Get
                Return ResourceManager.GetString("str1393", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str14() As String
            Get
                Return ResourceManager.GetString("str14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1400() As String
            Get
                Return ResourceManager.GetString("str1400", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1402() As String
            Get
                Return ResourceManager.GetString("str1402", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1409() As String
            Get
                Return ResourceManager.GetString("str1409", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1410() As String
            Get
                Return ResourceManager.GetString("str1410", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str144() As String
            Get
                Return ResourceManager.GetString("str144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str145() As String
            Get
                Return ResourceManager.GetString("str145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1450() As String
            Get
                Return ResourceManager.GetString("str1450", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1451() As String
            Get
                Return ResourceManager.GetString("str1451", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str146() As String
            Get
                Return ResourceManager.GetString("str146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1463() As String
            Get
                Return ResourceManager.GetString("str1463", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1464() As String
            Get
                Return ResourceManager.GetString("str1464", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1467() As String
            Get
                Return ResourceManager.GetString("str1467", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1468() As String
            Get
                Return ResourceManager.GetString("str1468", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1480() As String
            Get
                Return ResourceManager.GetString("str1480", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str15() As String
            Get
                Return ResourceManager.GetString("str15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1500() As String
            Get
                Return ResourceManager.GetString("str1500", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1501() As String
            Get
                Return ResourceManager.GetString("str1501", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1506() As String
            Get
                Return ResourceManager.GetString("str1506", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1507() As String
            Get
                Return ResourceManager.GetString("str1507", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1520() As String
            Get
                Return ResourceManager.GetString("str1520", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str153() As String
            Get
                Return ResourceManager.GetString("str153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1536() As String
            Get
                Return ResourceManager.GetString("str1536", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1540() As String
            Get
                Return ResourceManager.GetString("str1540", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1542() As String
            Get
                Return ResourceManager.GetString("str1542", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1546() As String
            Get
                Return ResourceManager.GetString("str1546", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1560() As String
            Get
                Return ResourceManager.GetString("str1560", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str159() As String
            Get
                Return ResourceManager.GetString("str159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1600() As String
            Get
                Return ResourceManager.GetString("str1600", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1601() As String
            Get
                Return ResourceManager.GetString("str1601", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1602() As String
            Get
                Return ResourceManager.GetString("str1602", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1603() As String
            Get
                Return ResourceManager.GetString("str1603", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1606() As String
            Get
                Return ResourceManager.GetString("str1606", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1607() As String
            Get
                Return ResourceManager.GetString("str1607", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1608() As String
            Get
                Return ResourceManager.GetString("str1608", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str161() As String
            Get
                Return ResourceManager.GetString("str161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1614() As String
            Get
                Return ResourceManager.GetString("str1614", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1616() As String
            Get
                Return ResourceManager.GetString("str1616", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1620() As String
            Get
                Return ResourceManager.GetString("str1620", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str163() As String
            Get
                Return ResourceManager.GetString("str163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1640() As String
            Get
                Return ResourceManager.GetString("str1640", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1641() As String
            Get
                Return ResourceManager.GetString("str1641", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str165() As String
            Get
                Return ResourceManager.GetString("str165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1655() As String
            Get
                Return ResourceManager.GetString("str1655", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1660() As String
            Get
                Return ResourceManager.GetString("str1660", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1672() As String
            Get
                Return ResourceManager.GetString("str1672", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str168() As String
            Get
                Return ResourceManager.GetString("str168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1680() As String
            Get
                Return ResourceManager.GetString("str1680", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1700() As String
            Get
                Return ResourceManager.GetString("str1700", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1701() As String
            Get
                Return ResourceManager.GetString("str1701", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1703() As String
            Get
                Return ResourceManager.GetString("str1703", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1709() As String
            Get
                Return ResourceManager.GetString("str1709", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1711() As String
            Get
                Return ResourceManager.GetString("str1711", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1720() As String
            Get
                Return ResourceManager.GetString("str1720", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1733() As String
            Get
                Return ResourceManager.GetString("str1733", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1735() As String
            Get
                Return ResourceManager.GetString("str1735", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1736() As String
            Get
                Return ResourceManager.GetString("str1736", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1750() As String
            Get
                Return ResourceManager.GetString("str1750", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1755() As String
            Get
                Return ResourceManager.GetString("str1755", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1756() As String
            Get
                Return ResourceManager.GetString("str1756", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1758() As String
            Get
                Return ResourceManager.GetString("str1758", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1759() As String
            Get
                Return ResourceManager.GetString("str1759", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1762() As String
            Get
                Return ResourceManager.GetString("str1762", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str177() As String
            Get
                Return ResourceManager.GetString("str177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1770() As String
            Get
                Return ResourceManager.GetString("str1770", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1771() As String
            Get
                Return ResourceManager.GetString("str1771", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1772() As String
            Get
                Return ResourceManager.GetString("str1772", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str178() As String
            Get
                Return ResourceManager.GetString("str178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str179() As String
            Get
                Return ResourceManager.GetString("str179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1790() As String
            Get
                Return ResourceManager.GetString("str1790", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1804() As String
            Get
                Return ResourceManager.GetString("str1804", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1810() As String
            Get
                Return ResourceManager.GetString("str1810", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1815() As String
            Get
                Return ResourceManager.GetString("str1815", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1816() As String
            Get
                Return ResourceManager.GetString("str1816", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1818() As String
            Get
                Return ResourceManager.GetString("str1818", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1830() As String
            Get
                Return ResourceManager.GetString("str1830", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str185() As String
            Get
                Return ResourceManager.GetString("str185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1850() As String
            Get
                Return ResourceManager.GetString("str1850", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1851() As String
            Get
                Return ResourceManager.GetString("str1851", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1860() As String
            Get
                Return ResourceManager.GetString("str1860", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str187() As String
            Get
                Return ResourceManager.GetString("str187", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1870() As String
            Get
                Return ResourceManager.GetString("str1870", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str189() As String
            Get
                Return ResourceManager.GetString("str189", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str190() As String
            Get
                Return ResourceManager.GetString("str190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1900() As String
            Get
                Return ResourceManager.GetString("str1900", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1901() As String
            Get
                Return ResourceManager.GetString("str1901", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1902() As String
            Get
                Return ResourceManager.GetString("str1902", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1903() As String
            Get
                Return ResourceManager.GetString("str1903", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1904() As String
            Get
                Return ResourceManager.GetString("str1904", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1905() As String
            Get
                Return ResourceManager.GetString("str1905", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1906() As String
            Get
                Return ResourceManager.GetString("str1906", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1907() As String
            Get
                Return ResourceManager.GetString("str1907", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1908() As String
            Get
                Return ResourceManager.GetString("str1908", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1909() As String
            Get
                Return ResourceManager.GetString("str1909", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str191() As String
            Get
                Return ResourceManager.GetString("str191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1910() As String
            Get
                Return ResourceManager.GetString("str1910", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1911() As String
            Get
                Return ResourceManager.GetString("str1911", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1912() As String
            Get
                Return ResourceManager.GetString("str1912", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1913() As String
            Get
                Return ResourceManager.GetString("str1913", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1914() As String
            Get
                Return ResourceManager.GetString("str1914", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1915() As String
            Get
                Return ResourceManager.GetString("str1915", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1916() As String
            Get
                Return ResourceManager.GetString("str1916", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1917() As String
            Get
                Return ResourceManager.GetString("str1917", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1918() As String
            Get
                Return ResourceManager.GetString("str1918", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1919() As String
            Get
                Return ResourceManager.GetString("str1919", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str192() As String
            Get
                Return ResourceManager.GetString("str192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1920() As String
            Get
                Return ResourceManager.GetString("str1920", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1921() As String
            Get
                Return ResourceManager.GetString("str1921", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1922() As String
            Get
                Return ResourceManager.GetString("str1922", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1923() As String
            Get
                Return ResourceManager.GetString("str1923", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1924() As String
            Get
                Return ResourceManager.GetString("str1924", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1925() As String
            Get
                Return ResourceManager.GetString("str1925", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1926() As String
            Get
                Return ResourceManager.GetString("str1926", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1927() As String
            Get
                Return ResourceManager.GetString("str1927", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1928() As String
            Get
                Return ResourceManager.GetString("str1928", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1929() As String
            Get
                Return ResourceManager.GetString("str1929", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str193() As String
            Get
                Return ResourceManager.GetString("str193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1930() As String
            Get
                Return ResourceManager.GetString("str1930", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1931() As String
            Get
                Return ResourceManager.GetString("str1931", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1932() As String
            Get
                Return ResourceManager.GetString("str1932", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1933() As String
            Get
                Return ResourceManager.GetString("str1933", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1934() As String
            Get
                Return ResourceManager.GetString("str1934", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1935() As String
            Get
                Return ResourceManager.GetString("str1935", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1936() As String
            Get
                Return ResourceManager.GetString("str1936", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1937() As String
            Get
                Return ResourceManager.GetString("str1937", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1938() As String
            Get
                Return ResourceManager.GetString("str1938", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1939() As String
            Get
                Return ResourceManager.GetString("str1939", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str194() As String
            Get
                Return ResourceManager.GetString("str194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1940() As String
            Get
                Return ResourceManager.GetString("str1940", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1941() As String
            Get
                Return ResourceManager.GetString("str1941", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1942() As String
            Get
                Return ResourceManager.GetString("str1942", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1943() As String
            Get
                Return ResourceManager.GetString("str1943", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1944() As String
            Get
                Return ResourceManager.GetString("str1944", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1945() As String
            Get
                Return ResourceManager.GetString("str1945", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1946() As String
            Get
                Return ResourceManager.GetString("str1946", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1947() As String
            Get
                Return ResourceManager.GetString("str1947", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1948() As String
            Get
                Return ResourceManager.GetString("str1948", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1949() As String
            Get
                Return ResourceManager.GetString("str1949", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str195() As String
            Get
                Return ResourceManager.GetString("str195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1950() As String
            Get
                Return ResourceManager.GetString("str1950", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1951() As String
            Get
                Return ResourceManager.GetString("str1951", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1952() As String
            Get
                Return ResourceManager.GetString("str1952", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1953() As String
            Get
                Return ResourceManager.GetString("str1953", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1954() As String
            Get
                Return ResourceManager.GetString("str1954", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1955() As String
            Get
                Return ResourceManager.GetString("str1955", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1956() As String
            Get
                Return ResourceManager.GetString("str1956", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1957() As String
            Get
                Return ResourceManager.GetString("str1957", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1958() As String
            Get
                Return ResourceManager.GetString("str1958", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1959() As String
            Get
                Return ResourceManager.GetString("str1959", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str196() As String
            Get
                Return ResourceManager.GetString("str196", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1960() As String
            Get
                Return ResourceManager.GetString("str1960", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1961() As String
            Get
                Return ResourceManager.GetString("str1961", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1962() As String
            Get
                Return ResourceManager.GetString("str1962", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str1963() As String
            Get
                Return ResourceManager.GetString("str1963", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str2() As String
            Get
                Return ResourceManager.GetString("str2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str200() As String
            Get
                Return ResourceManager.GetString("str200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str201() As String
            Get
                Return ResourceManager.GetString("str201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str203() As String
            Get
                Return ResourceManager.GetString("str203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str204() As String
            Get
                Return ResourceManager.GetString("str204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str206() As String
            Get
                Return ResourceManager.GetString("str206", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str207() As String
            Get
                Return ResourceManager.GetString("str207", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str208() As String
            Get
                Return ResourceManager.GetString("str208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str209() As String
            Get
                Return ResourceManager.GetString("str209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str210() As String
            Get
                Return ResourceManager.GetString("str210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str211() As String
            Get
                Return ResourceManager.GetString("str211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str212() As String
            Get
                Return ResourceManager.GetString("str212", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str213() As String
            Get
                Return ResourceManager.GetString("str213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str222() As String
            Get
                Return ResourceManager.GetString("str222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str225() As String
            Get
                Return ResourceManager.GetString("str225", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str226() As String
            Get
                Return ResourceManager.GetString("str226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str231() As String
            Get
                Return ResourceManager.GetString("str231", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str232() As String
            Get
                Return ResourceManager.GetString("str232", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str240() As String
            Get
                Return ResourceManager.GetString("str240", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str241() As String
            Get
                Return ResourceManager.GetString("str241", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str243() As String
            Get
                Return ResourceManager.GetString("str243", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str244() As String
            Get
                Return ResourceManager.GetString("str244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str251() As String
            Get
                Return ResourceManager.GetString("str251", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str254() As String
            Get
                Return ResourceManager.GetString("str254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str259() As String
            Get
                Return ResourceManager.GetString("str259", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str260() As String
            Get
                Return ResourceManager.GetString("str260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str263() As String
            Get
                Return ResourceManager.GetString("str263", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str264() As String
            Get
                Return ResourceManager.GetString("str264", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str265() As String
            Get
                Return ResourceManager.GetString("str265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str266() As String
            Get
                Return ResourceManager.GetString("str266", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str267() As String
            Get
                Return ResourceManager.GetString("str267", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str271() As String
            Get
                Return ResourceManager.GetString("str271", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str272() As String
            Get
                Return ResourceManager.GetString("str272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str276() As String
            Get
                Return ResourceManager.GetString("str276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str3() As String
            Get
                Return ResourceManager.GetString("str3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str301() As String
            Get
                Return ResourceManager.GetString("str301", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str352() As String
            Get
                Return ResourceManager.GetString("str352", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str367() As String
            Get
                Return ResourceManager.GetString("str367", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str387() As String
            Get
                Return ResourceManager.GetString("str387", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str4() As String
            Get
                Return ResourceManager.GetString("str4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str406() As String
            Get
                Return ResourceManager.GetString("str406", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str426() As String
            Get
                Return ResourceManager.GetString("str426", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str427() As String
            Get
                Return ResourceManager.GetString("str427", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str428() As String
            Get
                Return ResourceManager.GetString("str428", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str430() As String
            Get
                Return ResourceManager.GetString("str430", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str432() As String
            Get
                Return ResourceManager.GetString("str432", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str433() As String
            Get
                Return ResourceManager.GetString("str433", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str434() As String
            Get
                Return ResourceManager.GetString("str434", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str437() As String
            Get
                Return ResourceManager.GetString("str437", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str438() As String
            Get
                Return ResourceManager.GetString("str438", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str439() As String
            Get
                Return ResourceManager.GetString("str439", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str451() As String
            Get
                Return ResourceManager.GetString("str451", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str452() As String
            Get
                Return ResourceManager.GetString("str452", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str453() As String
            Get
                Return ResourceManager.GetString("str453", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str456() As String
            Get
                Return ResourceManager.GetString("str456", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str458() As String
            Get
                Return ResourceManager.GetString("str458", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str460() As String
            Get
                Return ResourceManager.GetString("str460", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str461() As String
            Get
                Return ResourceManager.GetString("str461", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str462() As String
            Get
                Return ResourceManager.GetString("str462", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str463() As String
            Get
                Return ResourceManager.GetString("str463", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str464() As String
            Get
                Return ResourceManager.GetString("str464", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str466() As String
            Get
                Return ResourceManager.GetString("str466", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str467() As String
            Get
                Return ResourceManager.GetString("str467", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str472() As String
            Get
                Return ResourceManager.GetString("str472", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str473() As String
            Get
                Return ResourceManager.GetString("str473", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str476() As String
            Get
                Return ResourceManager.GetString("str476", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str479() As String
            Get
                Return ResourceManager.GetString("str479", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str481() As String
            Get
                Return ResourceManager.GetString("str481", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str482() As String
            Get
                Return ResourceManager.GetString("str482", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str484() As String
            Get
                Return ResourceManager.GetString("str484", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str485() As String
            Get
                Return ResourceManager.GetString("str485", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str488() As String
            Get
                Return ResourceManager.GetString("str488", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str491() As String
            Get
                Return ResourceManager.GetString("str491", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str492() As String
            Get
                Return ResourceManager.GetString("str492", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str495() As String
            Get
                Return ResourceManager.GetString("str495", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str496() As String
            Get
                Return ResourceManager.GetString("str496", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str497() As String
            Get
                Return ResourceManager.GetString("str497", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str498() As String
            Get
                Return ResourceManager.GetString("str498", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str499() As String
            Get
                Return ResourceManager.GetString("str499", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str5() As String
            Get
                Return ResourceManager.GetString("str5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str50() As String
            Get
                Return ResourceManager.GetString("str50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str500() As String
            Get
                Return ResourceManager.GetString("str500", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str502() As String
            Get
                Return ResourceManager.GetString("str502", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str503() As String
            Get
                Return ResourceManager.GetString("str503", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str506() As String
            Get
                Return ResourceManager.GetString("str506", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str509() As String
            Get
                Return ResourceManager.GetString("str509", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str51() As String
            Get
                Return ResourceManager.GetString("str51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str518() As String
            Get
                Return ResourceManager.GetString("str518", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str52() As String
            Get
                Return ResourceManager.GetString("str52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str53() As String
            Get
                Return ResourceManager.GetString("str53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str54() As String
            Get
                Return ResourceManager.GetString("str54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str544() As String
            Get
                Return ResourceManager.GetString("str544", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str545() As String
            Get
                Return ResourceManager.GetString("str545", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str549() As String
            Get
                Return ResourceManager.GetString("str549", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str55() As String
            Get
                Return ResourceManager.GetString("str55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str552() As String
            Get
                Return ResourceManager.GetString("str552", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str553() As String
            Get
                Return ResourceManager.GetString("str553", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str554() As String
            Get
                Return ResourceManager.GetString("str554", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str555() As String
            Get
                Return ResourceManager.GetString("str555", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str56() As String
            Get
                Return ResourceManager.GetString("str56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str560() As String
            Get
                Return ResourceManager.GetString("str560", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str568() As String
            Get
                Return ResourceManager.GetString("str568", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str569() As String
            Get
                Return ResourceManager.GetString("str569", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str57() As String
            Get
                Return ResourceManager.GetString("str57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str573() As String
            Get
                Return ResourceManager.GetString("str573", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str583() As String
            Get
                Return ResourceManager.GetString("str583", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str590() As String
            Get
                Return ResourceManager.GetString("str590", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str593() As String
            Get
                Return ResourceManager.GetString("str593", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str6() As String
            Get
                Return ResourceManager.GetString("str6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str60() As String
            Get
                Return ResourceManager.GetString("str60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str601() As String
            Get
                Return ResourceManager.GetString("str601", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str602() As String
            Get
                Return ResourceManager.GetString("str602", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str61() As String
            Get
                Return ResourceManager.GetString("str61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str615() As String
            Get
                Return ResourceManager.GetString("str615", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str617() As String
            Get
                Return ResourceManager.GetString("str617", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str62() As String
            Get
                Return ResourceManager.GetString("str62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str622() As String
            Get
                Return ResourceManager.GetString("str622", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str63() As String
            Get
                Return ResourceManager.GetString("str63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str636() As String
            Get
                Return ResourceManager.GetString("str636", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str64() As String
            Get
                Return ResourceManager.GetString("str64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str643() As String
            Get
                Return ResourceManager.GetString("str643", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str648() As String
            Get
                Return ResourceManager.GetString("str648", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str65() As String
            Get
                Return ResourceManager.GetString("str65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str654() As String
            Get
                Return ResourceManager.GetString("str654", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str658() As String
            Get
                Return ResourceManager.GetString("str658", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str659() As String
            Get
                Return ResourceManager.GetString("str659", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str66() As String
            Get
                Return ResourceManager.GetString("str66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str660() As String
            Get
                Return ResourceManager.GetString("str660", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str662() As String
            Get
                Return ResourceManager.GetString("str662", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str67() As String
            Get
                Return ResourceManager.GetString("str67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str672() As String
            Get
                Return ResourceManager.GetString("str672", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str675() As String
            Get
                Return ResourceManager.GetString("str675", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str68() As String
            Get
                Return ResourceManager.GetString("str68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str69() As String
            Get
                Return ResourceManager.GetString("str69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str7() As String
            Get
                Return ResourceManager.GetString("str7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str700() As String
            Get
                Return ResourceManager.GetString("str700", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str702() As String
            Get
                Return ResourceManager.GetString("str702", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str703() As String
            Get
                Return ResourceManager.GetString("str703", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str705() As String
            Get
                Return ResourceManager.GetString("str705", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str706() As String
            Get
                Return ResourceManager.GetString("str706", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str708() As String
            Get
                Return ResourceManager.GetString("str708", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str709() As String
            Get
                Return ResourceManager.GetString("str709", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str71() As String
            Get
                Return ResourceManager.GetString("str71", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str710() As String
            Get
                Return ResourceManager.GetString("str710", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str711() As String
            Get
                Return ResourceManager.GetString("str711", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str712() As String
            Get
                Return ResourceManager.GetString("str712", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str713() As String
            Get
                Return ResourceManager.GetString("str713", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str717() As String
            Get
                Return ResourceManager.GetString("str717", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str72() As String
            Get
                Return ResourceManager.GetString("str72", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str722() As String
            Get
                Return ResourceManager.GetString("str722", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str724() As String
            Get
                Return ResourceManager.GetString("str724", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str727() As String
            Get
                Return ResourceManager.GetString("str727", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str728() As String
            Get
                Return ResourceManager.GetString("str728", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str73() As String
            Get
                Return ResourceManager.GetString("str73", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str735() As String
            Get
                Return ResourceManager.GetString("str735", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str736() As String
            Get
                Return ResourceManager.GetString("str736", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str737() As String
            Get
                Return ResourceManager.GetString("str737", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str74() As String
            Get
                Return ResourceManager.GetString("str74", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str746() As String
            Get
                Return ResourceManager.GetString("str746", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str75() As String
            Get
                Return ResourceManager.GetString("str75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str751() As String
            Get
                Return ResourceManager.GetString("str751", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str754() As String
            Get
                Return ResourceManager.GetString("str754", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str755() As String
            Get
                Return ResourceManager.GetString("str755", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str756() As String
            Get
                Return ResourceManager.GetString("str756", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str758() As String
            Get
                Return ResourceManager.GetString("str758", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str759() As String
            Get
                Return ResourceManager.GetString("str759", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str76() As String
            Get
                Return ResourceManager.GetString("str76", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str763() As String
            Get
                Return ResourceManager.GetString("str763", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str77() As String
            Get
                Return ResourceManager.GetString("str77", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str776() As String
            Get
                Return ResourceManager.GetString("str776", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str777() As String
            Get
                Return ResourceManager.GetString("str777", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str78() As String
            Get
                Return ResourceManager.GetString("str78", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str780() As String
            Get
                Return ResourceManager.GetString("str780", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str781() As String
            Get
                Return ResourceManager.GetString("str781", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str79() As String
            Get
                Return ResourceManager.GetString("str79", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str790() As String
            Get
                Return ResourceManager.GetString("str790", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str791() As String
            Get
                Return ResourceManager.GetString("str791", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str8() As String
            Get
                Return ResourceManager.GetString("str8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str80() As String
            Get
                Return ResourceManager.GetString("str80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str800() As String
            Get
                Return ResourceManager.GetString("str800", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str802() As String
            Get
                Return ResourceManager.GetString("str802", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str804() As String
            Get
                Return ResourceManager.GetString("str804", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str805() As String
            Get
                Return ResourceManager.GetString("str805", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str81() As String
            Get
                Return ResourceManager.GetString("str81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str82() As String
            Get
                Return ResourceManager.GetString("str82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str820() As String
            Get
                Return ResourceManager.GetString("str820", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str850() As String
            Get
                Return ResourceManager.GetString("str850", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str851() As String
            Get
                Return ResourceManager.GetString("str851", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str854() As String
            Get
                Return ResourceManager.GetString("str854", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str855() As String
            Get
                Return ResourceManager.GetString("str855", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str856() As String
            Get
                Return ResourceManager.GetString("str856", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str857() As String
            Get
                Return ResourceManager.GetString("str857", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str9() As String
            Get
                Return ResourceManager.GetString("str9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str90() As String
            Get
                Return ResourceManager.GetString("str90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str900() As String
            Get
                Return ResourceManager.GetString("str900", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str901() As String
            Get
                Return ResourceManager.GetString("str901", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str902() As String
            Get
                Return ResourceManager.GetString("str902", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str903() As String
            Get
                Return ResourceManager.GetString("str903", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str904() As String
            Get
                Return ResourceManager.GetString("str904", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str905() As String
            Get
                Return ResourceManager.GetString("str905", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str91() As String
            Get
                Return ResourceManager.GetString("str91", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str911() As String
            Get
                Return ResourceManager.GetString("str911", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str916() As String
            Get
                Return ResourceManager.GetString("str916", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str917() As String
            Get
                Return ResourceManager.GetString("str917", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str919() As String
            Get
                Return ResourceManager.GetString("str919", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str92() As String
            Get
                Return ResourceManager.GetString("str92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str920() As String
            Get
                Return ResourceManager.GetString("str920", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str921() As String
            Get
                Return ResourceManager.GetString("str921", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str923() As String
            Get
                Return ResourceManager.GetString("str923", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str924() As String
            Get
                Return ResourceManager.GetString("str924", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str925() As String
            Get
                Return ResourceManager.GetString("str925", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str93() As String
            Get
                Return ResourceManager.GetString("str93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str94() As String
            Get
                Return ResourceManager.GetString("str94", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str945() As String
            Get
                Return ResourceManager.GetString("str945", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str946() As String
            Get
                Return ResourceManager.GetString("str946", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str953() As String
            Get
                Return ResourceManager.GetString("str953", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str954() As String
            Get
                Return ResourceManager.GetString("str954", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str956() As String
            Get
                Return ResourceManager.GetString("str956", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str957() As String
            Get
                Return ResourceManager.GetString("str957", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str958() As String
            Get
                Return ResourceManager.GetString("str958", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str960() As String
            Get
                Return ResourceManager.GetString("str960", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str962() As String
            Get
                Return ResourceManager.GetString("str962", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str963() As String
            Get
                Return ResourceManager.GetString("str963", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str966() As String
            Get
                Return ResourceManager.GetString("str966", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str967() As String
            Get
                Return ResourceManager.GetString("str967", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str969() As String
            Get
                Return ResourceManager.GetString("str969", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str99() As String
            Get
                Return ResourceManager.GetString("str99", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZoomHS_trans_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomHS_trans_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
