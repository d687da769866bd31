Option Strict On
Option Explicit On


Partial Public Class ProjectResources

    Public Shared ReadOnly Property str620() As String
        Get
            Return ResourceManager.GetString("str620", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6200() As String
        Get
            Return ResourceManager.GetString("str6200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6201() As String
        Get
            Return ResourceManager.GetString("str6201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6202() As String
        Get
            Return ResourceManager.GetString("str6202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6203() As String
        Get
            Return ResourceManager.GetString("str6203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6204() As String
        Get
            Return ResourceManager.GetString("str6204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6205() As String
        Get
            Return ResourceManager.GetString("str6205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6206() As String
        Get
            Return ResourceManager.GetString("str6206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6207() As String
        Get
            Return ResourceManager.GetString("str6207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6208() As String
        Get
            Return ResourceManager.GetString("str6208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6209() As String
        Get
            Return ResourceManager.GetString("str6209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str621() As String
        Get
            Return ResourceManager.GetString("str621", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6210() As String
        Get
            Return ResourceManager.GetString("str6210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6211() As String
        Get
            Return ResourceManager.GetString("str6211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6212() As String
        Get
            Return ResourceManager.GetString("str6212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str622() As String
        Get
            Return ResourceManager.GetString("str622", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str623() As String
        Get
            Return ResourceManager.GetString("str623", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6230() As String
        Get
            Return ResourceManager.GetString("str6230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6231() As String
        Get
            Return ResourceManager.GetString("str6231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6232() As String
        Get
            Return ResourceManager.GetString("str6232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6233() As String
        Get
            Return ResourceManager.GetString("str6233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6234() As String
        Get
            Return ResourceManager.GetString("str6234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6235() As String
        Get
            Return ResourceManager.GetString("str6235", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6236() As String
        Get
            Return ResourceManager.GetString("str6236", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str624() As String
        Get
            Return ResourceManager.GetString("str624", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str625() As String
        Get
            Return ResourceManager.GetString("str625", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str626() As String
        Get
            Return ResourceManager.GetString("str626", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str627() As String
        Get
            Return ResourceManager.GetString("str627", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str628() As String
        Get
            Return ResourceManager.GetString("str628", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6280() As String
        Get
            Return ResourceManager.GetString("str6280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str629() As String
        Get
            Return ResourceManager.GetString("str629", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6295() As String
        Get
            Return ResourceManager.GetString("str6295", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6296() As String
        Get
            Return ResourceManager.GetString("str6296", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str63() As String
        Get
            Return ResourceManager.GetString("str63", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str630() As String
        Get
            Return ResourceManager.GetString("str630", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6300() As String
        Get
            Return ResourceManager.GetString("str6300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6301() As String
        Get
            Return ResourceManager.GetString("str6301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6302() As String
        Get
            Return ResourceManager.GetString("str6302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6303() As String
        Get
            Return ResourceManager.GetString("str6303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6304() As String
        Get
            Return ResourceManager.GetString("str6304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6305() As String
        Get
            Return ResourceManager.GetString("str6305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str631() As String
        Get
            Return ResourceManager.GetString("str631", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str632() As String
        Get
            Return ResourceManager.GetString("str632", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6320() As String
        Get
            Return ResourceManager.GetString("str6320", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6321() As String
        Get
            Return ResourceManager.GetString("str6321", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6322() As String
        Get
            Return ResourceManager.GetString("str6322", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6323() As String
        Get
            Return ResourceManager.GetString("str6323", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6324() As String
        Get
            Return ResourceManager.GetString("str6324", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6325() As String
        Get
            Return ResourceManager.GetString("str6325", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6326() As String
        Get
            Return ResourceManager.GetString("str6326", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6327() As String
        Get
            Return ResourceManager.GetString("str6327", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6328() As String
        Get
            Return ResourceManager.GetString("str6328", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6329() As String
        Get
            Return ResourceManager.GetString("str6329", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str633() As String
        Get
            Return ResourceManager.GetString("str633", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6330() As String
        Get
            Return ResourceManager.GetString("str6330", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6331() As String
        Get
            Return ResourceManager.GetString("str6331", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6332() As String
        Get
            Return ResourceManager.GetString("str6332", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6333() As String
        Get
            Return ResourceManager.GetString("str6333", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6334() As String
        Get
            Return ResourceManager.GetString("str6334", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6335() As String
        Get
            Return ResourceManager.GetString("str6335", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6336() As String
        Get
            Return ResourceManager.GetString("str6336", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6337() As String
        Get
            Return ResourceManager.GetString("str6337", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str634() As String
        Get
            Return ResourceManager.GetString("str634", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6340() As String
        Get
            Return ResourceManager.GetString("str6340", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6341() As String
        Get
            Return ResourceManager.GetString("str6341", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6342() As String
        Get
            Return ResourceManager.GetString("str6342", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6343() As String
        Get
            Return ResourceManager.GetString("str6343", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6344() As String
        Get
            Return ResourceManager.GetString("str6344", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6345() As String
        Get
            Return ResourceManager.GetString("str6345", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str635() As String
        Get
            Return ResourceManager.GetString("str635", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6350() As String
        Get
            Return ResourceManager.GetString("str6350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6351() As String
        Get
            Return ResourceManager.GetString("str6351", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6352() As String
        Get
            Return ResourceManager.GetString("str6352", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str636() As String
        Get
            Return ResourceManager.GetString("str636", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str637() As String
        Get
            Return ResourceManager.GetString("str637", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str638() As String
        Get
            Return ResourceManager.GetString("str638", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str639() As String
        Get
            Return ResourceManager.GetString("str639", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str64() As String
        Get
            Return ResourceManager.GetString("str64", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str640() As String
        Get
            Return ResourceManager.GetString("str640", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str641() As String
        Get
            Return ResourceManager.GetString("str641", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str642() As String
        Get
            Return ResourceManager.GetString("str642", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str643() As String
        Get
            Return ResourceManager.GetString("str643", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str644() As String
        Get
            Return ResourceManager.GetString("str644", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str645() As String
        Get
            Return ResourceManager.GetString("str645", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str646() As String
        Get
            Return ResourceManager.GetString("str646", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str647() As String
        Get
            Return ResourceManager.GetString("str647", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str648() As String
        Get
            Return ResourceManager.GetString("str648", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str649() As String
        Get
            Return ResourceManager.GetString("str649", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str65() As String
        Get
            Return ResourceManager.GetString("str65", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str650() As String
        Get
            Return ResourceManager.GetString("str650", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str651() As String
        Get
            Return ResourceManager.GetString("str651", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str652() As String
        Get
            Return ResourceManager.GetString("str652", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str653() As String
        Get
            Return ResourceManager.GetString("str653", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str654() As String
        Get
            Return ResourceManager.GetString("str654", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str655() As String
        Get
            Return ResourceManager.GetString("str655", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str656() As String
        Get
            Return ResourceManager.GetString("str656", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str657() As String
        Get
            Return ResourceManager.GetString("str657", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str658() As String
        Get
            Return ResourceManager.GetString("str658", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str659() As String
        Get
            Return ResourceManager.GetString("str659", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str66() As String
        Get
            Return ResourceManager.GetString("str66", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str660() As String
        Get
            Return ResourceManager.GetString("str660", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str661() As String
        Get
            Return ResourceManager.GetString("str661", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str662() As String
        Get
            Return ResourceManager.GetString("str662", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str663() As String
        Get
            Return ResourceManager.GetString("str663", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str664() As String
        Get
            Return ResourceManager.GetString("str664", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str665() As String
        Get
            Return ResourceManager.GetString("str665", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str666() As String
        Get
            Return ResourceManager.GetString("str666", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str667() As String
        Get
            Return ResourceManager.GetString("str667", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str668() As String
        Get
            Return ResourceManager.GetString("str668", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str669() As String
        Get
            Return ResourceManager.GetString("str669", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str67() As String
        Get
            Return ResourceManager.GetString("str67", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str670() As String
        Get
            Return ResourceManager.GetString("str670", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str671() As String
        Get
            Return ResourceManager.GetString("str671", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str672() As String
        Get
            Return ResourceManager.GetString("str672", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str673() As String
        Get
            Return ResourceManager.GetString("str673", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str674() As String
        Get
            Return ResourceManager.GetString("str674", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str675() As String
        Get
            Return ResourceManager.GetString("str675", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str676() As String
        Get
            Return ResourceManager.GetString("str676", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str677() As String
        Get
            Return ResourceManager.GetString("str677", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str678() As String
        Get
            Return ResourceManager.GetString("str678", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str679() As String
        Get
            Return ResourceManager.GetString("str679", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str68() As String
        Get
            Return ResourceManager.GetString("str68", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str680() As String
        Get
            Return ResourceManager.GetString("str680", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str681() As String
        Get
            Return ResourceManager.GetString("str681", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str682() As String
        Get
            Return ResourceManager.GetString("str682", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str683() As String
        Get
            Return ResourceManager.GetString("str683", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str684() As String
        Get
            Return ResourceManager.GetString("str684", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str685() As String
        Get
            Return ResourceManager.GetString("str685", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str686() As String
        Get
            Return ResourceManager.GetString("str686", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str687() As String
        Get
            Return ResourceManager.GetString("str687", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str688() As String
        Get
            Return ResourceManager.GetString("str688", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str689() As String
        Get
            Return ResourceManager.GetString("str689", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str69() As String
        Get
            Return ResourceManager.GetString("str69", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str690() As String
        Get
            Return ResourceManager.GetString("str690", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str691() As String
        Get
            Return ResourceManager.GetString("str691", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str692() As String
        Get
            Return ResourceManager.GetString("str692", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str693() As String
        Get
            Return ResourceManager.GetString("str693", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str694() As String
        Get
            Return ResourceManager.GetString("str694", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str695() As String
        Get
            Return ResourceManager.GetString("str695", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str696() As String
        Get
            Return ResourceManager.GetString("str696", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str697() As String
        Get
            Return ResourceManager.GetString("str697", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str698() As String
        Get
            Return ResourceManager.GetString("str698", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str699() As String
        Get
            Return ResourceManager.GetString("str699", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7() As String
        Get
            Return ResourceManager.GetString("str7", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str70() As String
        Get
            Return ResourceManager.GetString("str70", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str700() As String
        Get
            Return ResourceManager.GetString("str700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7000() As String
        Get
            Return ResourceManager.GetString("str7000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7001() As String
        Get
            Return ResourceManager.GetString("str7001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7002() As String
        Get
            Return ResourceManager.GetString("str7002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7003() As String
        Get
            Return ResourceManager.GetString("str7003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7004() As String
        Get
            Return ResourceManager.GetString("str7004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7005() As String
        Get
            Return ResourceManager.GetString("str7005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7006() As String
        Get
            Return ResourceManager.GetString("str7006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7007() As String
        Get
            Return ResourceManager.GetString("str7007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7008() As String
        Get
            Return ResourceManager.GetString("str7008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7009() As String
        Get
            Return ResourceManager.GetString("str7009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str701() As String
        Get
            Return ResourceManager.GetString("str701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7010() As String
        Get
            Return ResourceManager.GetString("str7010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7011() As String
        Get
            Return ResourceManager.GetString("str7011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7012() As String
        Get
            Return ResourceManager.GetString("str7012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7013() As String
        Get
            Return ResourceManager.GetString("str7013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7014() As String
        Get
            Return ResourceManager.GetString("str7014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7015() As String
        Get
            Return ResourceManager.GetString("str7015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str702() As String
        Get
            Return ResourceManager.GetString("str702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str703() As String
        Get
            Return ResourceManager.GetString("str703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str704() As String
        Get
            Return ResourceManager.GetString("str704", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str705() As String
        Get
            Return ResourceManager.GetString("str705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7050() As String
        Get
            Return ResourceManager.GetString("str7050", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7051() As String
        Get
            Return ResourceManager.GetString("str7051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7052() As String
        Get
            Return ResourceManager.GetString("str7052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7053() As String
        Get
            Return ResourceManager.GetString("str7053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str706() As String
        Get
            Return ResourceManager.GetString("str706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str707() As String
        Get
            Return ResourceManager.GetString("str707", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7070() As String
        Get
            Return ResourceManager.GetString("str7070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7071() As String
        Get
            Return ResourceManager.GetString("str7071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7072() As String
        Get
            Return ResourceManager.GetString("str7072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7073() As String
        Get
            Return ResourceManager.GetString("str7073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7074() As String
        Get
            Return ResourceManager.GetString("str7074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7075() As String
        Get
            Return ResourceManager.GetString("str7075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7076() As String
        Get
            Return ResourceManager.GetString("str7076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7077() As String
        Get
            Return ResourceManager.GetString("str7077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7078() As String
        Get
            Return ResourceManager.GetString("str7078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7079() As String
        Get
            Return ResourceManager.GetString("str7079", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str708() As String
        Get
            Return ResourceManager.GetString("str708", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str709() As String
        Get
            Return ResourceManager.GetString("str709", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7090() As String
        Get
            Return ResourceManager.GetString("str7090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7091() As String
        Get
            Return ResourceManager.GetString("str7091", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7092() As String
        Get
            Return ResourceManager.GetString("str7092", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7093() As String
        Get
            Return ResourceManager.GetString("str7093", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7094() As String
        Get
            Return ResourceManager.GetString("str7094", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7095() As String
        Get
            Return ResourceManager.GetString("str7095", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7096() As String
        Get
            Return ResourceManager.GetString("str7096", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7097() As String
        Get
            Return ResourceManager.GetString("str7097", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str71() As String
        Get
            Return ResourceManager.GetString("str71", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str710() As String
        Get
            Return ResourceManager.GetString("str710", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7100() As String
        Get
            Return ResourceManager.GetString("str7100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7101() As String
        Get
            Return ResourceManager.GetString("str7101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7102() As String
        Get
            Return ResourceManager.GetString("str7102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7103() As String
        Get
            Return ResourceManager.GetString("str7103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7104() As String
        Get
            Return ResourceManager.GetString("str7104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7105() As String
        Get
            Return ResourceManager.GetString("str7105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7106() As String
        Get
            Return ResourceManager.GetString("str7106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7107() As String
        Get
            Return ResourceManager.GetString("str7107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7108() As String
        Get
            Return ResourceManager.GetString("str7108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str711() As String
        Get
            Return ResourceManager.GetString("str711", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str712() As String
        Get
            Return ResourceManager.GetString("str712", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str713() As String
        Get
            Return ResourceManager.GetString("str713", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7130() As String
        Get
            Return ResourceManager.GetString("str7130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7131() As String
        Get
            Return ResourceManager.GetString("str7131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7132() As String
        Get
            Return ResourceManager.GetString("str7132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7133() As String
        Get
            Return ResourceManager.GetString("str7133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7134() As String
        Get
            Return ResourceManager.GetString("str7134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7135() As String
        Get
            Return ResourceManager.GetString("str7135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7136() As String
        Get
            Return ResourceManager.GetString("str7136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7137() As String
        Get
            Return ResourceManager.GetString("str7137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7138() As String
        Get
            Return ResourceManager.GetString("str7138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7139() As String
        Get
            Return ResourceManager.GetString("str7139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str714() As String
        Get
            Return ResourceManager.GetString("str714", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7140() As String
        Get
            Return ResourceManager.GetString("str7140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7141() As String
        Get
            Return ResourceManager.GetString("str7141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7142() As String
        Get
            Return ResourceManager.GetString("str7142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7143() As String
        Get
            Return ResourceManager.GetString("str7143", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7144() As String
        Get
            Return ResourceManager.GetString("str7144", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7145() As String
        Get
            Return ResourceManager.GetString("str7145", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7146() As String
        Get
            Return ResourceManager.GetString("str7146", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7147() As String
        Get
            Return ResourceManager.GetString("str7147", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7148() As String
        Get
            Return ResourceManager.GetString("str7148", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7149() As String
        Get
            Return ResourceManager.GetString("str7149", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7150() As String
        Get
            Return ResourceManager.GetString("str7150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7151() As String
        Get
            Return ResourceManager.GetString("str7151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7152() As String
        Get
            Return ResourceManager.GetString("str7152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7153() As String
        Get
            Return ResourceManager.GetString("str7153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7154() As String
        Get
            Return ResourceManager.GetString("str7154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7155() As String
        Get
            Return ResourceManager.GetString("str7155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7160() As String
        Get
            Return ResourceManager.GetString("str7160", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7161() As String
        Get
            Return ResourceManager.GetString("str7161", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7162() As String
        Get
            Return ResourceManager.GetString("str7162", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7163() As String
        Get
            Return ResourceManager.GetString("str7163", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7164() As String
        Get
            Return ResourceManager.GetString("str7164", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7165() As String
        Get
            Return ResourceManager.GetString("str7165", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7166() As String
        Get
            Return ResourceManager.GetString("str7166", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7167() As String
        Get
            Return ResourceManager.GetString("str7167", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7169() As String
        Get
            Return ResourceManager.GetString("str7169", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7170() As String
        Get
            Return ResourceManager.GetString("str7170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str72() As String
        Get
            Return ResourceManager.GetString("str72", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str720() As String
        Get
            Return ResourceManager.GetString("str720", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7200() As String
        Get
            Return ResourceManager.GetString("str7200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7201() As String
        Get
            Return ResourceManager.GetString("str7201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7202() As String
        Get
            Return ResourceManager.GetString("str7202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7203() As String
        Get
            Return ResourceManager.GetString("str7203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7204() As String
        Get
            Return ResourceManager.GetString("str7204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7205() As String
        Get
            Return ResourceManager.GetString("str7205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7206() As String
        Get
            Return ResourceManager.GetString("str7206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7207() As String
        Get
            Return ResourceManager.GetString("str7207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7208() As String
        Get
            Return ResourceManager.GetString("str7208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7209() As String
        Get
            Return ResourceManager.GetString("str7209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str721() As String
        Get
            Return ResourceManager.GetString("str721", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7210() As String
        Get
            Return ResourceManager.GetString("str7210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7211() As String
        Get
            Return ResourceManager.GetString("str7211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7212() As String
        Get
            Return ResourceManager.GetString("str7212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7213() As String
        Get
            Return ResourceManager.GetString("str7213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7214() As String
        Get
            Return ResourceManager.GetString("str7214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7215() As String
        Get
            Return ResourceManager.GetString("str7215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7216() As String
        Get
            Return ResourceManager.GetString("str7216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7217() As String
        Get
            Return ResourceManager.GetString("str7217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7218() As String
        Get
            Return ResourceManager.GetString("str7218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7219() As String
        Get
            Return ResourceManager.GetString("str7219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str722() As String
        Get
            Return ResourceManager.GetString("str722", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7220() As String
        Get
            Return ResourceManager.GetString("str7220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7221() As String
        Get
            Return ResourceManager.GetString("str7221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7222() As String
        Get
            Return ResourceManager.GetString("str7222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7223() As String
        Get
            Return ResourceManager.GetString("str7223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7224() As String
        Get
            Return ResourceManager.GetString("str7224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7225() As String
        Get
            Return ResourceManager.GetString("str7225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7226() As String
        Get
            Return ResourceManager.GetString("str7226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7227() As String
        Get
            Return ResourceManager.GetString("str7227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7228() As String
        Get
            Return ResourceManager.GetString("str7228", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7229() As String
        Get
            Return ResourceManager.GetString("str7229", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str723() As String
        Get
            Return ResourceManager.GetString("str723", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7230() As String
        Get
            Return ResourceManager.GetString("str7230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7231() As String
        Get
            Return ResourceManager.GetString("str7231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7232() As String
        Get
            Return ResourceManager.GetString("str7232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7233() As String
        Get
            Return ResourceManager.GetString("str7233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7234() As String
        Get
            Return ResourceManager.GetString("str7234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7235() As String
        Get
            Return ResourceManager.GetString("str7235", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7236() As String
        Get
            Return ResourceManager.GetString("str7236", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7237() As String
        Get
            Return ResourceManager.GetString("str7237", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7238() As String
        Get
            Return ResourceManager.GetString("str7238", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7239() As String
        Get
            Return ResourceManager.GetString("str7239", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str724() As String
        Get
            Return ResourceManager.GetString("str724", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7240() As String
        Get
            Return ResourceManager.GetString("str7240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7241() As String
        Get
            Return ResourceManager.GetString("str7241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7242() As String
        Get
            Return ResourceManager.GetString("str7242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7243() As String
        Get
            Return ResourceManager.GetString("str7243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7244() As String
        Get
            Return ResourceManager.GetString("str7244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7245() As String
        Get
            Return ResourceManager.GetString("str7245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7246() As String
        Get
            Return ResourceManager.GetString("str7246", resourceCulture)
        End Get
    End Property
End Class
