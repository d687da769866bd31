Option Strict On
Option Explicit On


Partial Public Class ProjectResources
    
    Public Shared ReadOnly Property str558() As String
        Get
            Return ResourceManager.GetString("str558", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5580() As String
        Get
            Return ResourceManager.GetString("str5580", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5581() As String
        Get
            Return ResourceManager.GetString("str5581", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5582() As String
        Get
            Return ResourceManager.GetString("str5582", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5583() As String
        Get
            Return ResourceManager.GetString("str5583", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5584() As String
        Get
            Return ResourceManager.GetString("str5584", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5585() As String
        Get
            Return ResourceManager.GetString("str5585", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5586() As String
        Get
            Return ResourceManager.GetString("str5586", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5587() As String
        Get
            Return ResourceManager.GetString("str5587", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5588() As String
        Get
            Return ResourceManager.GetString("str5588", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str559() As String
        Get
            Return ResourceManager.GetString("str559", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5590() As String
        Get
            Return ResourceManager.GetString("str5590", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5591() As String
        Get
            Return ResourceManager.GetString("str5591", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5592() As String
        Get
            Return ResourceManager.GetString("str5592", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5593() As String
        Get
            Return ResourceManager.GetString("str5593", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5594() As String
        Get
            Return ResourceManager.GetString("str5594", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5595() As String
        Get
            Return ResourceManager.GetString("str5595", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5596() As String
        Get
            Return ResourceManager.GetString("str5596", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5597() As String
        Get
            Return ResourceManager.GetString("str5597", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5598() As String
        Get
            Return ResourceManager.GetString("str5598", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5599() As String
        Get
            Return ResourceManager.GetString("str5599", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str56() As String
        Get
            Return ResourceManager.GetString("str56", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str560() As String
        Get
            Return ResourceManager.GetString("str560", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5600() As String
        Get
            Return ResourceManager.GetString("str5600", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5601() As String
        Get
            Return ResourceManager.GetString("str5601", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5602() As String
        Get
            Return ResourceManager.GetString("str5602", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5603() As String
        Get
            Return ResourceManager.GetString("str5603", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5604() As String
        Get
            Return ResourceManager.GetString("str5604", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5605() As String
        Get
            Return ResourceManager.GetString("str5605", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5606() As String
        Get
            Return ResourceManager.GetString("str5606", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5607() As String
        Get
            Return ResourceManager.GetString("str5607", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5608() As String
        Get
            Return ResourceManager.GetString("str5608", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5609() As String
        Get
            Return ResourceManager.GetString("str5609", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str561() As String
        Get
            Return ResourceManager.GetString("str561", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5610() As String
        Get
            Return ResourceManager.GetString("str5610", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5611() As String
        Get
            Return ResourceManager.GetString("str5611", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5612() As String
        Get
            Return ResourceManager.GetString("str5612", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5613() As String
        Get
            Return ResourceManager.GetString("str5613", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5614() As String
        Get
            Return ResourceManager.GetString("str5614", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5615() As String
        Get
            Return ResourceManager.GetString("str5615", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5616() As String
        Get
            Return ResourceManager.GetString("str5616", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5617() As String
        Get
            Return ResourceManager.GetString("str5617", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5618() As String
        Get
            Return ResourceManager.GetString("str5618", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5619() As String
        Get
            Return ResourceManager.GetString("str5619", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str562() As String
        Get
            Return ResourceManager.GetString("str562", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5620() As String
        Get
            Return ResourceManager.GetString("str5620", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5621() As String
        Get
            Return ResourceManager.GetString("str5621", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5622() As String
        Get
            Return ResourceManager.GetString("str5622", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5623() As String
        Get
            Return ResourceManager.GetString("str5623", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5624() As String
        Get
            Return ResourceManager.GetString("str5624", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5625() As String
        Get
            Return ResourceManager.GetString("str5625", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5626() As String
        Get
            Return ResourceManager.GetString("str5626", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5627() As String
        Get
            Return ResourceManager.GetString("str5627", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5628() As String
        Get
            Return ResourceManager.GetString("str5628", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5629() As String
        Get
            Return ResourceManager.GetString("str5629", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str563() As String
        Get
            Return ResourceManager.GetString("str563", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5630() As String
        Get
            Return ResourceManager.GetString("str5630", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5631() As String
        Get
            Return ResourceManager.GetString("str5631", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5632() As String
        Get
            Return ResourceManager.GetString("str5632", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5633() As String
        Get
            Return ResourceManager.GetString("str5633", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5634() As String
        Get
            Return ResourceManager.GetString("str5634", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5635() As String
        Get
            Return ResourceManager.GetString("str5635", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5636() As String
        Get
            Return ResourceManager.GetString("str5636", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5637() As String
        Get
            Return ResourceManager.GetString("str5637", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5638() As String
        Get
            Return ResourceManager.GetString("str5638", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5639() As String
        Get
            Return ResourceManager.GetString("str5639", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str564() As String
        Get
            Return ResourceManager.GetString("str564", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5640() As String
        Get
            Return ResourceManager.GetString("str5640", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5641() As String
        Get
            Return ResourceManager.GetString("str5641", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5642() As String
        Get
            Return ResourceManager.GetString("str5642", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5643() As String
        Get
            Return ResourceManager.GetString("str5643", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5644() As String
        Get
            Return ResourceManager.GetString("str5644", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5645() As String
        Get
            Return ResourceManager.GetString("str5645", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5646() As String
        Get
            Return ResourceManager.GetString("str5646", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5647() As String
        Get
            Return ResourceManager.GetString("str5647", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5648() As String
        Get
            Return ResourceManager.GetString("str5648", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5649() As String
        Get
            Return ResourceManager.GetString("str5649", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str565() As String
        Get
            Return ResourceManager.GetString("str565", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5650() As String
        Get
            Return ResourceManager.GetString("str5650", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5651() As String
        Get
            Return ResourceManager.GetString("str5651", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5652() As String
        Get
            Return ResourceManager.GetString("str5652", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5653() As String
        Get
            Return ResourceManager.GetString("str5653", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5654() As String
        Get
            Return ResourceManager.GetString("str5654", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5655() As String
        Get
            Return ResourceManager.GetString("str5655", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5656() As String
        Get
            Return ResourceManager.GetString("str5656", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5657() As String
        Get
            Return ResourceManager.GetString("str5657", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5658() As String
        Get
            Return ResourceManager.GetString("str5658", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5659() As String
        Get
            Return ResourceManager.GetString("str5659", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str566() As String
        Get
            Return ResourceManager.GetString("str566", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5660() As String
        Get
            Return ResourceManager.GetString("str5660", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5661() As String
        Get
            Return ResourceManager.GetString("str5661", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5662() As String
        Get
            Return ResourceManager.GetString("str5662", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5663() As String
        Get
            Return ResourceManager.GetString("str5663", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5664() As String
        Get
            Return ResourceManager.GetString("str5664", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5665() As String
        Get
            Return ResourceManager.GetString("str5665", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5666() As String
        Get
            Return ResourceManager.GetString("str5666", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5667() As String
        Get
            Return ResourceManager.GetString("str5667", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5668() As String
        Get
            Return ResourceManager.GetString("str5668", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5669() As String
        Get
            Return ResourceManager.GetString("str5669", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str567() As String
        Get
            Return ResourceManager.GetString("str567", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5670() As String
        Get
            Return ResourceManager.GetString("str5670", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5671() As String
        Get
            Return ResourceManager.GetString("str5671", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str568() As String
        Get
            Return ResourceManager.GetString("str568", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str569() As String
        Get
            Return ResourceManager.GetString("str569", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5690() As String
        Get
            Return ResourceManager.GetString("str5690", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5691() As String
        Get
            Return ResourceManager.GetString("str5691", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5692() As String
        Get
            Return ResourceManager.GetString("str5692", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5693() As String
        Get
            Return ResourceManager.GetString("str5693", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5694() As String
        Get
            Return ResourceManager.GetString("str5694", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5695() As String
        Get
            Return ResourceManager.GetString("str5695", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5696() As String
        Get
            Return ResourceManager.GetString("str5696", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5697() As String
        Get
            Return ResourceManager.GetString("str5697", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5698() As String
        Get
            Return ResourceManager.GetString("str5698", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5699() As String
        Get
            Return ResourceManager.GetString("str5699", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str57() As String
        Get
            Return ResourceManager.GetString("str57", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str570() As String
        Get
            Return ResourceManager.GetString("str570", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5700() As String
        Get
            Return ResourceManager.GetString("str5700", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5701() As String
        Get
            Return ResourceManager.GetString("str5701", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str571() As String
        Get
            Return ResourceManager.GetString("str571", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5710() As String
        Get
            Return ResourceManager.GetString("str5710", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5711() As String
        Get
            Return ResourceManager.GetString("str5711", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5712() As String
        Get
            Return ResourceManager.GetString("str5712", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5713() As String
        Get
            Return ResourceManager.GetString("str5713", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5714() As String
        Get
            Return ResourceManager.GetString("str5714", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5715() As String
        Get
            Return ResourceManager.GetString("str5715", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5716() As String
        Get
            Return ResourceManager.GetString("str5716", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5717() As String
        Get
            Return ResourceManager.GetString("str5717", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5718() As String
        Get
            Return ResourceManager.GetString("str5718", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5719() As String
        Get
            Return ResourceManager.GetString("str5719", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str572() As String
        Get
            Return ResourceManager.GetString("str572", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5720() As String
        Get
            Return ResourceManager.GetString("str5720", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5721() As String
        Get
            Return ResourceManager.GetString("str5721", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str573() As String
        Get
            Return ResourceManager.GetString("str573", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5730() As String
        Get
            Return ResourceManager.GetString("str5730", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5731() As String
        Get
            Return ResourceManager.GetString("str5731", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5732() As String
        Get
            Return ResourceManager.GetString("str5732", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5733() As String
        Get
            Return ResourceManager.GetString("str5733", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str574() As String
        Get
            Return ResourceManager.GetString("str574", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5740() As String
        Get
            Return ResourceManager.GetString("str5740", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5741() As String
        Get
            Return ResourceManager.GetString("str5741", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5742() As String
        Get
            Return ResourceManager.GetString("str5742", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5743() As String
        Get
            Return ResourceManager.GetString("str5743", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5744() As String
        Get
            Return ResourceManager.GetString("str5744", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5745() As String
        Get
            Return ResourceManager.GetString("str5745", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5746() As String
        Get
            Return ResourceManager.GetString("str5746", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5747() As String
        Get
            Return ResourceManager.GetString("str5747", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5748() As String
        Get
            Return ResourceManager.GetString("str5748", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5749() As String
        Get
            Return ResourceManager.GetString("str5749", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str575() As String
        Get
            Return ResourceManager.GetString("str575", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5750() As String
        Get
            Return ResourceManager.GetString("str5750", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5751() As String
        Get
            Return ResourceManager.GetString("str5751", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5752() As String
        Get
            Return ResourceManager.GetString("str5752", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5753() As String
        Get
            Return ResourceManager.GetString("str5753", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5754() As String
        Get
            Return ResourceManager.GetString("str5754", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5755() As String
        Get
            Return ResourceManager.GetString("str5755", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5756() As String
        Get
            Return ResourceManager.GetString("str5756", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5757() As String
        Get
            Return ResourceManager.GetString("str5757", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5758() As String
        Get
            Return ResourceManager.GetString("str5758", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5759() As String
        Get
            Return ResourceManager.GetString("str5759", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str576() As String
        Get
            Return ResourceManager.GetString("str576", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5760() As String
        Get
            Return ResourceManager.GetString("str5760", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5761() As String
        Get
            Return ResourceManager.GetString("str5761", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5762() As String
        Get
            Return ResourceManager.GetString("str5762", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5763() As String
        Get
            Return ResourceManager.GetString("str5763", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5764() As String
        Get
            Return ResourceManager.GetString("str5764", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5765() As String
        Get
            Return ResourceManager.GetString("str5765", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5766() As String
        Get
            Return ResourceManager.GetString("str5766", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5767() As String
        Get
            Return ResourceManager.GetString("str5767", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5768() As String
        Get
            Return ResourceManager.GetString("str5768", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5769() As String
        Get
            Return ResourceManager.GetString("str5769", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str577() As String
        Get
            Return ResourceManager.GetString("str577", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5770() As String
        Get
            Return ResourceManager.GetString("str5770", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5771() As String
        Get
            Return ResourceManager.GetString("str5771", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5772() As String
        Get
            Return ResourceManager.GetString("str5772", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5773() As String
        Get
            Return ResourceManager.GetString("str5773", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5774() As String
        Get
            Return ResourceManager.GetString("str5774", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5775() As String
        Get
            Return ResourceManager.GetString("str5775", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5779() As String
        Get
            Return ResourceManager.GetString("str5779", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str578() As String
        Get
            Return ResourceManager.GetString("str578", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5780() As String
        Get
            Return ResourceManager.GetString("str5780", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5781() As String
        Get
            Return ResourceManager.GetString("str5781", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5782() As String
        Get
            Return ResourceManager.GetString("str5782", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5783() As String
        Get
            Return ResourceManager.GetString("str5783", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5784() As String
        Get
            Return ResourceManager.GetString("str5784", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5785() As String
        Get
            Return ResourceManager.GetString("str5785", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5786() As String
        Get
            Return ResourceManager.GetString("str5786", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5788() As String
        Get
            Return ResourceManager.GetString("str5788", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5789() As String
        Get
            Return ResourceManager.GetString("str5789", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str579() As String
        Get
            Return ResourceManager.GetString("str579", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5790() As String
        Get
            Return ResourceManager.GetString("str5790", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5791() As String
        Get
            Return ResourceManager.GetString("str5791", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5792() As String
        Get
            Return ResourceManager.GetString("str5792", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5793() As String
        Get
            Return ResourceManager.GetString("str5793", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5794() As String
        Get
            Return ResourceManager.GetString("str5794", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str58() As String
        Get
            Return ResourceManager.GetString("str58", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str580() As String
        Get
            Return ResourceManager.GetString("str580", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5800() As String
        Get
            Return ResourceManager.GetString("str5800", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5801() As String
        Get
            Return ResourceManager.GetString("str5801", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5802() As String
        Get
            Return ResourceManager.GetString("str5802", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5803() As String
        Get
            Return ResourceManager.GetString("str5803", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5804() As String
        Get
            Return ResourceManager.GetString("str5804", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5805() As String
        Get
            Return ResourceManager.GetString("str5805", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5806() As String
        Get
            Return ResourceManager.GetString("str5806", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5807() As String
        Get
            Return ResourceManager.GetString("str5807", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5808() As String
        Get
            Return ResourceManager.GetString("str5808", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5809() As String
        Get
            Return ResourceManager.GetString("str5809", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str581() As String
        Get
            Return ResourceManager.GetString("str581", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5810() As String
        Get
            Return ResourceManager.GetString("str5810", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5811() As String
        Get
            Return ResourceManager.GetString("str5811", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5812() As String
        Get
            Return ResourceManager.GetString("str5812", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5813() As String
        Get
            Return ResourceManager.GetString("str5813", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5814() As String
        Get
            Return ResourceManager.GetString("str5814", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5815() As String
        Get
            Return ResourceManager.GetString("str5815", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5816() As String
        Get
            Return ResourceManager.GetString("str5816", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5817() As String
        Get
            Return ResourceManager.GetString("str5817", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5818() As String
        Get
            Return ResourceManager.GetString("str5818", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5819() As String
        Get
            Return ResourceManager.GetString("str5819", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str582() As String
        Get
            Return ResourceManager.GetString("str582", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5820() As String
        Get
            Return ResourceManager.GetString("str5820", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5821() As String
        Get
            Return ResourceManager.GetString("str5821", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5822() As String
        Get
            Return ResourceManager.GetString("str5822", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5823() As String
        Get
            Return ResourceManager.GetString("str5823", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5824() As String
        Get
            Return ResourceManager.GetString("str5824", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5825() As String
        Get
            Return ResourceManager.GetString("str5825", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5826() As String
        Get
            Return ResourceManager.GetString("str5826", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5827() As String
        Get
            Return ResourceManager.GetString("str5827", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5828() As String
        Get
            Return ResourceManager.GetString("str5828", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5829() As String
        Get
            Return ResourceManager.GetString("str5829", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str583() As String
        Get
            Return ResourceManager.GetString("str583", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5830() As String
        Get
            Return ResourceManager.GetString("str5830", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5831() As String
        Get
            Return ResourceManager.GetString("str5831", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5832() As String
        Get
            Return ResourceManager.GetString("str5832", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5833() As String
        Get
            Return ResourceManager.GetString("str5833", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5834() As String
        Get
            Return ResourceManager.GetString("str5834", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5835() As String
        Get
            Return ResourceManager.GetString("str5835", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5836() As String
        Get
            Return ResourceManager.GetString("str5836", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5837() As String
        Get
            Return ResourceManager.GetString("str5837", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5838() As String
        Get
            Return ResourceManager.GetString("str5838", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5839() As String
        Get
            Return ResourceManager.GetString("str5839", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str584() As String
        Get
            Return ResourceManager.GetString("str584", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5840() As String
        Get
            Return ResourceManager.GetString("str5840", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5841() As String
        Get
            Return ResourceManager.GetString("str5841", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5842() As String
        Get
            Return ResourceManager.GetString("str5842", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5843() As String
        Get
            Return ResourceManager.GetString("str5843", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5844() As String
        Get
            Return ResourceManager.GetString("str5844", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5845() As String
        Get
            Return ResourceManager.GetString("str5845", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5846() As String
        Get
            Return ResourceManager.GetString("str5846", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5847() As String
        Get
            Return ResourceManager.GetString("str5847", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5848() As String
        Get
            Return ResourceManager.GetString("str5848", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5849() As String
        Get
            Return ResourceManager.GetString("str5849", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str585() As String
        Get
            Return ResourceManager.GetString("str585", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5850() As String
        Get
            Return ResourceManager.GetString("str5850", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5851() As String
        Get
            Return ResourceManager.GetString("str5851", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5852() As String
        Get
            Return ResourceManager.GetString("str5852", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5853() As String
        Get
            Return ResourceManager.GetString("str5853", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5854() As String
        Get
            Return ResourceManager.GetString("str5854", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5855() As String
        Get
            Return ResourceManager.GetString("str5855", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5856() As String
        Get
            Return ResourceManager.GetString("str5856", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5857() As String
        Get
            Return ResourceManager.GetString("str5857", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5858() As String
        Get
            Return ResourceManager.GetString("str5858", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5859() As String
        Get
            Return ResourceManager.GetString("str5859", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str586() As String
        Get
            Return ResourceManager.GetString("str586", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5860() As String
        Get
            Return ResourceManager.GetString("str5860", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5861() As String
        Get
            Return ResourceManager.GetString("str5861", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5862() As String
        Get
            Return ResourceManager.GetString("str5862", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5863() As String
        Get
            Return ResourceManager.GetString("str5863", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5864() As String
        Get
            Return ResourceManager.GetString("str5864", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5865() As String
        Get
            Return ResourceManager.GetString("str5865", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5866() As String
        Get
            Return ResourceManager.GetString("str5866", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5867() As String
        Get
            Return ResourceManager.GetString("str5867", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5868() As String
        Get
            Return ResourceManager.GetString("str5868", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5869() As String
        Get
            Return ResourceManager.GetString("str5869", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str587() As String
        Get
            Return ResourceManager.GetString("str587", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5870() As String
        Get
            Return ResourceManager.GetString("str5870", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5871() As String
        Get
            Return ResourceManager.GetString("str5871", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5872() As String
        Get
            Return ResourceManager.GetString("str5872", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5873() As String
        Get
            Return ResourceManager.GetString("str5873", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5874() As String
        Get
            Return ResourceManager.GetString("str5874", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5875() As String
        Get
            Return ResourceManager.GetString("str5875", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5876() As String
        Get
            Return ResourceManager.GetString("str5876", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5877() As String
        Get
            Return ResourceManager.GetString("str5877", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5878() As String
        Get
            Return ResourceManager.GetString("str5878", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5879() As String
        Get
            Return ResourceManager.GetString("str5879", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str588() As String
        Get
            Return ResourceManager.GetString("str588", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5880() As String
        Get
            Return ResourceManager.GetString("str5880", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5881() As String
        Get
            Return ResourceManager.GetString("str5881", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5882() As String
        Get
            Return ResourceManager.GetString("str5882", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5883() As String
        Get
            Return ResourceManager.GetString("str5883", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5884() As String
        Get
            Return ResourceManager.GetString("str5884", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5885() As String
        Get
            Return ResourceManager.GetString("str5885", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5886() As String
        Get
            Return ResourceManager.GetString("str5886", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5887() As String
        Get
            Return ResourceManager.GetString("str5887", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5888() As String
        Get
            Return ResourceManager.GetString("str5888", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str5889() As String
        Get
            Return ResourceManager.GetString("str5889", resourceCulture)
        End Get
    End Property
End Class
