Option Strict On
Option Explicit On

Partial Public Class ProjectResources

    Public Shared ReadOnly Property str1126() As String
        Get
            Return ResourceManager.GetString("str1126", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1127() As String
        Get
            Return ResourceManager.GetString("str1127", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1128() As String
        Get
            Return ResourceManager.GetString("str1128", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1129() As String
        Get
            Return ResourceManager.GetString("str1129", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str113() As String
        Get
            Return ResourceManager.GetString("str113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1130() As String
        Get
            Return ResourceManager.GetString("str1130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1131() As String
        Get
            Return ResourceManager.GetString("str1131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1132() As String
        Get
            Return ResourceManager.GetString("str1132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1133() As String
        Get
            Return ResourceManager.GetString("str1133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1134() As String
        Get
            Return ResourceManager.GetString("str1134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1135() As String
        Get
            Return ResourceManager.GetString("str1135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1136() As String
        Get
            Return ResourceManager.GetString("str1136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1137() As String
        Get
            Return ResourceManager.GetString("str1137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1138() As String
        Get
            Return ResourceManager.GetString("str1138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1139() As String
        Get
            Return ResourceManager.GetString("str1139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str114() As String
        Get
            Return ResourceManager.GetString("str114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1140() As String
        Get
            Return ResourceManager.GetString("str1140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1141() As String
        Get
            Return ResourceManager.GetString("str1141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1142() As String
        Get
            Return ResourceManager.GetString("str1142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1143() As String
        Get
            Return ResourceManager.GetString("str1143", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1144() As String
        Get
            Return ResourceManager.GetString("str1144", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1145() As String
        Get
            Return ResourceManager.GetString("str1145", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1146() As String
        Get
            Return ResourceManager.GetString("str1146", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1147() As String
        Get
            Return ResourceManager.GetString("str1147", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1148() As String
        Get
            Return ResourceManager.GetString("str1148", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1149() As String
        Get
            Return ResourceManager.GetString("str1149", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str115() As String
        Get
            Return ResourceManager.GetString("str115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1150() As String
        Get
            Return ResourceManager.GetString("str1150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1151() As String
        Get
            Return ResourceManager.GetString("str1151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1152() As String
        Get
            Return ResourceManager.GetString("str1152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1153() As String
        Get
            Return ResourceManager.GetString("str1153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1154() As String
        Get
            Return ResourceManager.GetString("str1154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1155() As String
        Get
            Return ResourceManager.GetString("str1155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1156() As String
        Get
            Return ResourceManager.GetString("str1156", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1157() As String
        Get
            Return ResourceManager.GetString("str1157", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1158() As String
        Get
            Return ResourceManager.GetString("str1158", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1159() As String
        Get
            Return ResourceManager.GetString("str1159", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str116() As String
        Get
            Return ResourceManager.GetString("str116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1160() As String
        Get
            Return ResourceManager.GetString("str1160", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1161() As String
        Get
            Return ResourceManager.GetString("str1161", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1162() As String
        Get
            Return ResourceManager.GetString("str1162", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1163() As String
        Get
            Return ResourceManager.GetString("str1163", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1164() As String
        Get
            Return ResourceManager.GetString("str1164", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1165() As String
        Get
            Return ResourceManager.GetString("str1165", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1166() As String
        Get
            Return ResourceManager.GetString("str1166", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1167() As String
        Get
            Return ResourceManager.GetString("str1167", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1168() As String
        Get
            Return ResourceManager.GetString("str1168", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1169() As String
        Get
            Return ResourceManager.GetString("str1169", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str117() As String
        Get
            Return ResourceManager.GetString("str117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1170() As String
        Get
            Return ResourceManager.GetString("str1170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1171() As String
        Get
            Return ResourceManager.GetString("str1171", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1172() As String
        Get
            Return ResourceManager.GetString("str1172", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1173() As String
        Get
            Return ResourceManager.GetString("str1173", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1174() As String
        Get
            Return ResourceManager.GetString("str1174", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1175() As String
        Get
            Return ResourceManager.GetString("str1175", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1176() As String
        Get
            Return ResourceManager.GetString("str1176", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1177() As String
        Get
            Return ResourceManager.GetString("str1177", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1178() As String
        Get
            Return ResourceManager.GetString("str1178", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1179() As String
        Get
            Return ResourceManager.GetString("str1179", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str118() As String
        Get
            Return ResourceManager.GetString("str118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1180() As String
        Get
            Return ResourceManager.GetString("str1180", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1181() As String
        Get
            Return ResourceManager.GetString("str1181", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1182() As String
        Get
            Return ResourceManager.GetString("str1182", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1183() As String
        Get
            Return ResourceManager.GetString("str1183", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1184() As String
        Get
            Return ResourceManager.GetString("str1184", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1185() As String
        Get
            Return ResourceManager.GetString("str1185", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1186() As String
        Get
            Return ResourceManager.GetString("str1186", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1187() As String
        Get
            Return ResourceManager.GetString("str1187", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1188() As String
        Get
            Return ResourceManager.GetString("str1188", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1189() As String
        Get
            Return ResourceManager.GetString("str1189", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str119() As String
        Get
            Return ResourceManager.GetString("str119", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1190() As String
        Get
            Return ResourceManager.GetString("str1190", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1191() As String
        Get
            Return ResourceManager.GetString("str1191", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1192() As String
        Get
            Return ResourceManager.GetString("str1192", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1193() As String
        Get
            Return ResourceManager.GetString("str1193", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str12() As String
        Get
            Return ResourceManager.GetString("str12", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str120() As String
        Get
            Return ResourceManager.GetString("str120", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1200() As String
        Get
            Return ResourceManager.GetString("str1200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1201() As String
        Get
            Return ResourceManager.GetString("str1201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1202() As String
        Get
            Return ResourceManager.GetString("str1202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1203() As String
        Get
            Return ResourceManager.GetString("str1203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str121() As String
        Get
            Return ResourceManager.GetString("str121", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1210() As String
        Get
            Return ResourceManager.GetString("str1210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1211() As String
        Get
            Return ResourceManager.GetString("str1211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1212() As String
        Get
            Return ResourceManager.GetString("str1212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1213() As String
        Get
            Return ResourceManager.GetString("str1213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1214() As String
        Get
            Return ResourceManager.GetString("str1214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1215() As String
        Get
            Return ResourceManager.GetString("str1215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1216() As String
        Get
            Return ResourceManager.GetString("str1216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1217() As String
        Get
            Return ResourceManager.GetString("str1217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1218() As String
        Get
            Return ResourceManager.GetString("str1218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1219() As String
        Get
            Return ResourceManager.GetString("str1219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str122() As String
        Get
            Return ResourceManager.GetString("str122", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1220() As String
        Get
            Return ResourceManager.GetString("str1220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1221() As String
        Get
            Return ResourceManager.GetString("str1221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1222() As String
        Get
            Return ResourceManager.GetString("str1222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1223() As String
        Get
            Return ResourceManager.GetString("str1223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1224() As String
        Get
            Return ResourceManager.GetString("str1224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1225() As String
        Get
            Return ResourceManager.GetString("str1225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1226() As String
        Get
            Return ResourceManager.GetString("str1226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1227() As String
        Get
            Return ResourceManager.GetString("str1227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str123() As String
        Get
            Return ResourceManager.GetString("str123", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str124() As String
        Get
            Return ResourceManager.GetString("str124", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1240() As String
        Get
            Return ResourceManager.GetString("str1240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1241() As String
        Get
            Return ResourceManager.GetString("str1241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1242() As String
        Get
            Return ResourceManager.GetString("str1242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1243() As String
        Get
            Return ResourceManager.GetString("str1243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1244() As String
        Get
            Return ResourceManager.GetString("str1244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1245() As String
        Get
            Return ResourceManager.GetString("str1245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1246() As String
        Get
            Return ResourceManager.GetString("str1246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1247() As String
        Get
            Return ResourceManager.GetString("str1247", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1248() As String
        Get
            Return ResourceManager.GetString("str1248", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1249() As String
        Get
            Return ResourceManager.GetString("str1249", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str125() As String
        Get
            Return ResourceManager.GetString("str125", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1250() As String
        Get
            Return ResourceManager.GetString("str1250", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1251() As String
        Get
            Return ResourceManager.GetString("str1251", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1252() As String
        Get
            Return ResourceManager.GetString("str1252", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1253() As String
        Get
            Return ResourceManager.GetString("str1253", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1254() As String
        Get
            Return ResourceManager.GetString("str1254", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1255() As String
        Get
            Return ResourceManager.GetString("str1255", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1256() As String
        Get
            Return ResourceManager.GetString("str1256", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1257() As String
        Get
            Return ResourceManager.GetString("str1257", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1258() As String
        Get
            Return ResourceManager.GetString("str1258", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1259() As String
        Get
            Return ResourceManager.GetString("str1259", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str126() As String
        Get
            Return ResourceManager.GetString("str126", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1260() As String
        Get
            Return ResourceManager.GetString("str1260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1261() As String
        Get
            Return ResourceManager.GetString("str1261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1262() As String
        Get
            Return ResourceManager.GetString("str1262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1263() As String
        Get
            Return ResourceManager.GetString("str1263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1264() As String
        Get
            Return ResourceManager.GetString("str1264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1265() As String
        Get
            Return ResourceManager.GetString("str1265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1266() As String
        Get
            Return ResourceManager.GetString("str1266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1267() As String
        Get
            Return ResourceManager.GetString("str1267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1268() As String
        Get
            Return ResourceManager.GetString("str1268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1269() As String
        Get
            Return ResourceManager.GetString("str1269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str127() As String
        Get
            Return ResourceManager.GetString("str127", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1270() As String
        Get
            Return ResourceManager.GetString("str1270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1271() As String
        Get
            Return ResourceManager.GetString("str1271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1272() As String
        Get
            Return ResourceManager.GetString("str1272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1273() As String
        Get
            Return ResourceManager.GetString("str1273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1274() As String
        Get
            Return ResourceManager.GetString("str1274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1275() As String
        Get
            Return ResourceManager.GetString("str1275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1276() As String
        Get
            Return ResourceManager.GetString("str1276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1277() As String
        Get
            Return ResourceManager.GetString("str1277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1278() As String
        Get
            Return ResourceManager.GetString("str1278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1279() As String
        Get
            Return ResourceManager.GetString("str1279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str128() As String
        Get
            Return ResourceManager.GetString("str128", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1280() As String
        Get
            Return ResourceManager.GetString("str1280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1281() As String
        Get
            Return ResourceManager.GetString("str1281", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1282() As String
        Get
            Return ResourceManager.GetString("str1282", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1283() As String
        Get
            Return ResourceManager.GetString("str1283", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1284() As String
        Get
            Return ResourceManager.GetString("str1284", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1285() As String
        Get
            Return ResourceManager.GetString("str1285", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1286() As String
        Get
            Return ResourceManager.GetString("str1286", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1287() As String
        Get
            Return ResourceManager.GetString("str1287", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1288() As String
        Get
            Return ResourceManager.GetString("str1288", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1289() As String
        Get
            Return ResourceManager.GetString("str1289", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str129() As String
        Get
            Return ResourceManager.GetString("str129", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1290() As String
        Get
            Return ResourceManager.GetString("str1290", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1291() As String
        Get
            Return ResourceManager.GetString("str1291", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1292() As String
        Get
            Return ResourceManager.GetString("str1292", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1293() As String
        Get
            Return ResourceManager.GetString("str1293", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1294() As String
        Get
            Return ResourceManager.GetString("str1294", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1295() As String
        Get
            Return ResourceManager.GetString("str1295", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1296() As String
        Get
            Return ResourceManager.GetString("str1296", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1297() As String
        Get
            Return ResourceManager.GetString("str1297", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1298() As String
        Get
            Return ResourceManager.GetString("str1298", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1299() As String
        Get
            Return ResourceManager.GetString("str1299", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str13() As String
        Get
            Return ResourceManager.GetString("str13", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str130() As String
        Get
            Return ResourceManager.GetString("str130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str131() As String
        Get
            Return ResourceManager.GetString("str131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str132() As String
        Get
            Return ResourceManager.GetString("str132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str133() As String
        Get
            Return ResourceManager.GetString("str133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str134() As String
        Get
            Return ResourceManager.GetString("str134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str135() As String
        Get
            Return ResourceManager.GetString("str135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str136() As String
        Get
            Return ResourceManager.GetString("str136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str137() As String
        Get
            Return ResourceManager.GetString("str137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str138() As String
        Get
            Return ResourceManager.GetString("str138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str139() As String
        Get
            Return ResourceManager.GetString("str139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str14() As String
        Get
            Return ResourceManager.GetString("str14", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str140() As String
        Get
            Return ResourceManager.GetString("str140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1400() As String
        Get
            Return ResourceManager.GetString("str1400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1401() As String
        Get
            Return ResourceManager.GetString("str1401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1402() As String
        Get
            Return ResourceManager.GetString("str1402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1403() As String
        Get
            Return ResourceManager.GetString("str1403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1404() As String
        Get
            Return ResourceManager.GetString("str1404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1405() As String
        Get
            Return ResourceManager.GetString("str1405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1406() As String
        Get
            Return ResourceManager.GetString("str1406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1407() As String
        Get
            Return ResourceManager.GetString("str1407", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1408() As String
        Get
            Return ResourceManager.GetString("str1408", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1409() As String
        Get
            Return ResourceManager.GetString("str1409", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str141() As String
        Get
            Return ResourceManager.GetString("str141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1410() As String
        Get
            Return ResourceManager.GetString("str1410", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1411() As String
        Get
            Return ResourceManager.GetString("str1411", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1412() As String
        Get
            Return ResourceManager.GetString("str1412", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1413() As String
        Get
            Return ResourceManager.GetString("str1413", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1414() As String
        Get
            Return ResourceManager.GetString("str1414", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str142() As String
        Get
            Return ResourceManager.GetString("str142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str143() As String
        Get
            Return ResourceManager.GetString("str143", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str144() As String
        Get
            Return ResourceManager.GetString("str144", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str145() As String
        Get
            Return ResourceManager.GetString("str145", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1450() As String
        Get
            Return ResourceManager.GetString("str1450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1451() As String
        Get
            Return ResourceManager.GetString("str1451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1452() As String
        Get
            Return ResourceManager.GetString("str1452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1453() As String
        Get
            Return ResourceManager.GetString("str1453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1454() As String
        Get
            Return ResourceManager.GetString("str1454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1455() As String
        Get
            Return ResourceManager.GetString("str1455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1456() As String
        Get
            Return ResourceManager.GetString("str1456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str146() As String
        Get
            Return ResourceManager.GetString("str146", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str147() As String
        Get
            Return ResourceManager.GetString("str147", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str148() As String
        Get
            Return ResourceManager.GetString("str148", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str149() As String
        Get
            Return ResourceManager.GetString("str149", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str15() As String
        Get
            Return ResourceManager.GetString("str15", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str150() As String
        Get
            Return ResourceManager.GetString("str150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1500() As String
        Get
            Return ResourceManager.GetString("str1500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1501() As String
        Get
            Return ResourceManager.GetString("str1501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1502() As String
        Get
            Return ResourceManager.GetString("str1502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1503() As String
        Get
            Return ResourceManager.GetString("str1503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1504() As String
        Get
            Return ResourceManager.GetString("str1504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1505() As String
        Get
            Return ResourceManager.GetString("str1505", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1506() As String
        Get
            Return ResourceManager.GetString("str1506", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1507() As String
        Get
            Return ResourceManager.GetString("str1507", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1508() As String
        Get
            Return ResourceManager.GetString("str1508", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1509() As String
        Get
            Return ResourceManager.GetString("str1509", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str151() As String
        Get
            Return ResourceManager.GetString("str151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1510() As String
        Get
            Return ResourceManager.GetString("str1510", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1511() As String
        Get
            Return ResourceManager.GetString("str1511", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1512() As String
        Get
            Return ResourceManager.GetString("str1512", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1513() As String
        Get
            Return ResourceManager.GetString("str1513", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1514() As String
        Get
            Return ResourceManager.GetString("str1514", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1515() As String
        Get
            Return ResourceManager.GetString("str1515", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1516() As String
        Get
            Return ResourceManager.GetString("str1516", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1517() As String
        Get
            Return ResourceManager.GetString("str1517", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1518() As String
        Get
            Return ResourceManager.GetString("str1518", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1519() As String
        Get
            Return ResourceManager.GetString("str1519", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str152() As String
        Get
            Return ResourceManager.GetString("str152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1520() As String
        Get
            Return ResourceManager.GetString("str1520", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1521() As String
        Get
            Return ResourceManager.GetString("str1521", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1522() As String
        Get
            Return ResourceManager.GetString("str1522", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1523() As String
        Get
            Return ResourceManager.GetString("str1523", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1524() As String
        Get
            Return ResourceManager.GetString("str1524", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1525() As String
        Get
            Return ResourceManager.GetString("str1525", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1526() As String
        Get
            Return ResourceManager.GetString("str1526", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1527() As String
        Get
            Return ResourceManager.GetString("str1527", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1528() As String
        Get
            Return ResourceManager.GetString("str1528", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1529() As String
        Get
            Return ResourceManager.GetString("str1529", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str153() As String
        Get
            Return ResourceManager.GetString("str153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1530() As String
        Get
            Return ResourceManager.GetString("str1530", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1531() As String
        Get
            Return ResourceManager.GetString("str1531", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1532() As String
        Get
            Return ResourceManager.GetString("str1532", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1533() As String
        Get
            Return ResourceManager.GetString("str1533", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1534() As String
        Get
            Return ResourceManager.GetString("str1534", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1535() As String
        Get
            Return ResourceManager.GetString("str1535", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1536() As String
        Get
            Return ResourceManager.GetString("str1536", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1537() As String
        Get
            Return ResourceManager.GetString("str1537", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1538() As String
        Get
            Return ResourceManager.GetString("str1538", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1539() As String
        Get
            Return ResourceManager.GetString("str1539", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str154() As String
        Get
            Return ResourceManager.GetString("str154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1540() As String
        Get
            Return ResourceManager.GetString("str1540", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1541() As String
        Get
            Return ResourceManager.GetString("str1541", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1542() As String
        Get
            Return ResourceManager.GetString("str1542", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1543() As String
        Get
            Return ResourceManager.GetString("str1543", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1544() As String
        Get
            Return ResourceManager.GetString("str1544", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1545() As String
        Get
            Return ResourceManager.GetString("str1545", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1546() As String
        Get
            Return ResourceManager.GetString("str1546", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1547() As String
        Get
            Return ResourceManager.GetString("str1547", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1548() As String
        Get
            Return ResourceManager.GetString("str1548", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1549() As String
        Get
            Return ResourceManager.GetString("str1549", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str155() As String
        Get
            Return ResourceManager.GetString("str155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1550() As String
        Get
            Return ResourceManager.GetString("str1550", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1551() As String
        Get
            Return ResourceManager.GetString("str1551", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1552() As String
        Get
            Return ResourceManager.GetString("str1552", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1553() As String
        Get
            Return ResourceManager.GetString("str1553", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1554() As String
        Get
            Return ResourceManager.GetString("str1554", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1555() As String
        Get
            Return ResourceManager.GetString("str1555", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1556() As String
        Get
            Return ResourceManager.GetString("str1556", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1557() As String
        Get
            Return ResourceManager.GetString("str1557", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1558() As String
        Get
            Return ResourceManager.GetString("str1558", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1559() As String
        Get
            Return ResourceManager.GetString("str1559", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str156() As String
        Get
            Return ResourceManager.GetString("str156", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1560() As String
        Get
            Return ResourceManager.GetString("str1560", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1561() As String
        Get
            Return ResourceManager.GetString("str1561", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1562() As String
        Get
            Return ResourceManager.GetString("str1562", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1563() As String
        Get
            Return ResourceManager.GetString("str1563", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1564() As String
        Get
            Return ResourceManager.GetString("str1564", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1565() As String
        Get
            Return ResourceManager.GetString("str1565", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1566() As String
        Get
            Return ResourceManager.GetString("str1566", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1567() As String
        Get
            Return ResourceManager.GetString("str1567", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1568() As String
        Get
            Return ResourceManager.GetString("str1568", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1569() As String
        Get
            Return ResourceManager.GetString("str1569", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str157() As String
        Get
            Return ResourceManager.GetString("str157", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str158() As String
        Get
            Return ResourceManager.GetString("str158", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str159() As String
        Get
            Return ResourceManager.GetString("str159", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str16() As String
        Get
            Return ResourceManager.GetString("str16", resourceCulture)
        End Get
    End Property
End Class
