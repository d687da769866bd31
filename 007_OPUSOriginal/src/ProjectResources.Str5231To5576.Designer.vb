Partial Public Class ProjectResources

    Public Shared ReadOnly Property str5231() As String
        Get
            Return ResourceManager.GetString("str5231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5234() As String
        Get
            Return ResourceManager.GetString("str5234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str524() As String
        Get
            Return ResourceManager.GetString("str524", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5240() As String
        Get
            Return ResourceManager.GetString("str5240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5241() As String
        Get
            Return ResourceManager.GetString("str5241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5242() As String
        Get
            Return ResourceManager.GetString("str5242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5243() As String
        Get
            Return ResourceManager.GetString("str5243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5244() As String
        Get
            Return ResourceManager.GetString("str5244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5245() As String
        Get
            Return ResourceManager.GetString("str5245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5246() As String
        Get
            Return ResourceManager.GetString("str5246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5247() As String
        Get
            Return ResourceManager.GetString("str5247", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5248() As String
        Get
            Return ResourceManager.GetString("str5248", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5249() As String
        Get
            Return ResourceManager.GetString("str5249", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str525() As String
        Get
            Return ResourceManager.GetString("str525", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5250() As String
        Get
            Return ResourceManager.GetString("str5250", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5251() As String
        Get
            Return ResourceManager.GetString("str5251", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str526() As String
        Get
            Return ResourceManager.GetString("str526", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5260() As String
        Get
            Return ResourceManager.GetString("str5260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5261() As String
        Get
            Return ResourceManager.GetString("str5261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5262() As String
        Get
            Return ResourceManager.GetString("str5262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5263() As String
        Get
            Return ResourceManager.GetString("str5263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5264() As String
        Get
            Return ResourceManager.GetString("str5264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5265() As String
        Get
            Return ResourceManager.GetString("str5265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5266() As String
        Get
            Return ResourceManager.GetString("str5266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5267() As String
        Get
            Return ResourceManager.GetString("str5267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5268() As String
        Get
            Return ResourceManager.GetString("str5268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5269() As String
        Get
            Return ResourceManager.GetString("str5269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str527() As String
        Get
            Return ResourceManager.GetString("str527", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5270() As String
        Get
            Return ResourceManager.GetString("str5270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5271() As String
        Get
            Return ResourceManager.GetString("str5271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5272() As String
        Get
            Return ResourceManager.GetString("str5272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5273() As String
        Get
            Return ResourceManager.GetString("str5273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5274() As String
        Get
            Return ResourceManager.GetString("str5274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5275() As String
        Get
            Return ResourceManager.GetString("str5275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5276() As String
        Get
            Return ResourceManager.GetString("str5276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5277() As String
        Get
            Return ResourceManager.GetString("str5277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5278() As String
        Get
            Return ResourceManager.GetString("str5278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5279() As String
        Get
            Return ResourceManager.GetString("str5279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str528() As String
        Get
            Return ResourceManager.GetString("str528", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5280() As String
        Get
            Return ResourceManager.GetString("str5280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5281() As String
        Get
            Return ResourceManager.GetString("str5281", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5282() As String
        Get
            Return ResourceManager.GetString("str5282", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5283() As String
        Get
            Return ResourceManager.GetString("str5283", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5284() As String
        Get
            Return ResourceManager.GetString("str5284", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5285() As String
        Get
            Return ResourceManager.GetString("str5285", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5286() As String
        Get
            Return ResourceManager.GetString("str5286", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5287() As String
        Get
            Return ResourceManager.GetString("str5287", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5288() As String
        Get
            Return ResourceManager.GetString("str5288", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5289() As String
        Get
            Return ResourceManager.GetString("str5289", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str529() As String
        Get
            Return ResourceManager.GetString("str529", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str53() As String
        Get
            Return ResourceManager.GetString("str53", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str530() As String
        Get
            Return ResourceManager.GetString("str530", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5300() As String
        Get
            Return ResourceManager.GetString("str5300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5301() As String
        Get
            Return ResourceManager.GetString("str5301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5302() As String
        Get
            Return ResourceManager.GetString("str5302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5303() As String
        Get
            Return ResourceManager.GetString("str5303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5304() As String
        Get
            Return ResourceManager.GetString("str5304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5305() As String
        Get
            Return ResourceManager.GetString("str5305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5306() As String
        Get
            Return ResourceManager.GetString("str5306", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5307() As String
        Get
            Return ResourceManager.GetString("str5307", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str531() As String
        Get
            Return ResourceManager.GetString("str531", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5310() As String
        Get
            Return ResourceManager.GetString("str5310", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5311() As String
        Get
            Return ResourceManager.GetString("str5311", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5312() As String
        Get
            Return ResourceManager.GetString("str5312", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5313() As String
        Get
            Return ResourceManager.GetString("str5313", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5314() As String
        Get
            Return ResourceManager.GetString("str5314", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5315() As String
        Get
            Return ResourceManager.GetString("str5315", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5316() As String
        Get
            Return ResourceManager.GetString("str5316", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5317() As String
        Get
            Return ResourceManager.GetString("str5317", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str532() As String
        Get
            Return ResourceManager.GetString("str532", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5320() As String
        Get
            Return ResourceManager.GetString("str5320", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5321() As String
        Get
            Return ResourceManager.GetString("str5321", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5322() As String
        Get
            Return ResourceManager.GetString("str5322", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5323() As String
        Get
            Return ResourceManager.GetString("str5323", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5324() As String
        Get
            Return ResourceManager.GetString("str5324", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5325() As String
        Get
            Return ResourceManager.GetString("str5325", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5326() As String
        Get
            Return ResourceManager.GetString("str5326", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5327() As String
        Get
            Return ResourceManager.GetString("str5327", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str533() As String
        Get
            Return ResourceManager.GetString("str533", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5330() As String
        Get
            Return ResourceManager.GetString("str5330", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5331() As String
        Get
            Return ResourceManager.GetString("str5331", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5332() As String
        Get
            Return ResourceManager.GetString("str5332", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5333() As String
        Get
            Return ResourceManager.GetString("str5333", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5334() As String
        Get
            Return ResourceManager.GetString("str5334", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5335() As String
        Get
            Return ResourceManager.GetString("str5335", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5336() As String
        Get
            Return ResourceManager.GetString("str5336", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5337() As String
        Get
            Return ResourceManager.GetString("str5337", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5338() As String
        Get
            Return ResourceManager.GetString("str5338", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5339() As String
        Get
            Return ResourceManager.GetString("str5339", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str534() As String
        Get
            Return ResourceManager.GetString("str534", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5340() As String
        Get
            Return ResourceManager.GetString("str5340", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5341() As String
        Get
            Return ResourceManager.GetString("str5341", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5342() As String
        Get
            Return ResourceManager.GetString("str5342", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5343() As String
        Get
            Return ResourceManager.GetString("str5343", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5344() As String
        Get
            Return ResourceManager.GetString("str5344", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5345() As String
        Get
            Return ResourceManager.GetString("str5345", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str535() As String
        Get
            Return ResourceManager.GetString("str535", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5350() As String
        Get
            Return ResourceManager.GetString("str5350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5351() As String
        Get
            Return ResourceManager.GetString("str5351", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5352() As String
        Get
            Return ResourceManager.GetString("str5352", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5353() As String
        Get
            Return ResourceManager.GetString("str5353", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5354() As String
        Get
            Return ResourceManager.GetString("str5354", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5355() As String
        Get
            Return ResourceManager.GetString("str5355", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5356() As String
        Get
            Return ResourceManager.GetString("str5356", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5357() As String
        Get
            Return ResourceManager.GetString("str5357", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5358() As String
        Get
            Return ResourceManager.GetString("str5358", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5359() As String
        Get
            Return ResourceManager.GetString("str5359", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str536() As String
        Get
            Return ResourceManager.GetString("str536", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5360() As String
        Get
            Return ResourceManager.GetString("str5360", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5361() As String
        Get
            Return ResourceManager.GetString("str5361", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5362() As String
        Get
            Return ResourceManager.GetString("str5362", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str537() As String
        Get
            Return ResourceManager.GetString("str537", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5370() As String
        Get
            Return ResourceManager.GetString("str5370", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5371() As String
        Get
            Return ResourceManager.GetString("str5371", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5372() As String
        Get
            Return ResourceManager.GetString("str5372", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5373() As String
        Get
            Return ResourceManager.GetString("str5373", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5374() As String
        Get
            Return ResourceManager.GetString("str5374", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5375() As String
        Get
            Return ResourceManager.GetString("str5375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5376() As String
        Get
            Return ResourceManager.GetString("str5376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5377() As String
        Get
            Return ResourceManager.GetString("str5377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5378() As String
        Get
            Return ResourceManager.GetString("str5378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5379() As String
        Get
            Return ResourceManager.GetString("str5379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str538() As String
        Get
            Return ResourceManager.GetString("str538", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5380() As String
        Get
            Return ResourceManager.GetString("str5380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5381() As String
        Get
            Return ResourceManager.GetString("str5381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5382() As String
        Get
            Return ResourceManager.GetString("str5382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5383() As String
        Get
            Return ResourceManager.GetString("str5383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5384() As String
        Get
            Return ResourceManager.GetString("str5384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5385() As String
        Get
            Return ResourceManager.GetString("str5385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5386() As String
        Get
            Return ResourceManager.GetString("str5386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5387() As String
        Get
            Return ResourceManager.GetString("str5387", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5388() As String
        Get
            Return ResourceManager.GetString("str5388", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5389() As String
        Get
            Return ResourceManager.GetString("str5389", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str539() As String
        Get
            Return ResourceManager.GetString("str539", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5390() As String
        Get
            Return ResourceManager.GetString("str5390", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5391() As String
        Get
            Return ResourceManager.GetString("str5391", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5392() As String
        Get
            Return ResourceManager.GetString("str5392", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5394() As String
        Get
            Return ResourceManager.GetString("str5394", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5395() As String
        Get
            Return ResourceManager.GetString("str5395", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5396() As String
        Get
            Return ResourceManager.GetString("str5396", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5397() As String
        Get
            Return ResourceManager.GetString("str5397", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5398() As String
        Get
            Return ResourceManager.GetString("str5398", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5399() As String
        Get
            Return ResourceManager.GetString("str5399", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str54() As String
        Get
            Return ResourceManager.GetString("str54", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str540() As String
        Get
            Return ResourceManager.GetString("str540", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5400() As String
        Get
            Return ResourceManager.GetString("str5400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5401() As String
        Get
            Return ResourceManager.GetString("str5401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5402() As String
        Get
            Return ResourceManager.GetString("str5402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5403() As String
        Get
            Return ResourceManager.GetString("str5403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5404() As String
        Get
            Return ResourceManager.GetString("str5404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5405() As String
        Get
            Return ResourceManager.GetString("str5405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5406() As String
        Get
            Return ResourceManager.GetString("str5406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5407() As String
        Get
            Return ResourceManager.GetString("str5407", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5408() As String
        Get
            Return ResourceManager.GetString("str5408", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5409() As String
        Get
            Return ResourceManager.GetString("str5409", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str541() As String
        Get
            Return ResourceManager.GetString("str541", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5410() As String
        Get
            Return ResourceManager.GetString("str5410", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5411() As String
        Get
            Return ResourceManager.GetString("str5411", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5412() As String
        Get
            Return ResourceManager.GetString("str5412", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5413() As String
        Get
            Return ResourceManager.GetString("str5413", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5414() As String
        Get
            Return ResourceManager.GetString("str5414", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5415() As String
        Get
            Return ResourceManager.GetString("str5415", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5416() As String
        Get
            Return ResourceManager.GetString("str5416", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5417() As String
        Get
            Return ResourceManager.GetString("str5417", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5418() As String
        Get
            Return ResourceManager.GetString("str5418", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5419() As String
        Get
            Return ResourceManager.GetString("str5419", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str542() As String
        Get
            Return ResourceManager.GetString("str542", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5420() As String
        Get
            Return ResourceManager.GetString("str5420", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5421() As String
        Get
            Return ResourceManager.GetString("str5421", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5422() As String
        Get
            Return ResourceManager.GetString("str5422", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5423() As String
        Get
            Return ResourceManager.GetString("str5423", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5424() As String
        Get
            Return ResourceManager.GetString("str5424", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5425() As String
        Get
            Return ResourceManager.GetString("str5425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5426() As String
        Get
            Return ResourceManager.GetString("str5426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5427() As String
        Get
            Return ResourceManager.GetString("str5427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5428() As String
        Get
            Return ResourceManager.GetString("str5428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5429() As String
        Get
            Return ResourceManager.GetString("str5429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str543() As String
        Get
            Return ResourceManager.GetString("str543", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5430() As String
        Get
            Return ResourceManager.GetString("str5430", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5431() As String
        Get
            Return ResourceManager.GetString("str5431", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5432() As String
        Get
            Return ResourceManager.GetString("str5432", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5433() As String
        Get
            Return ResourceManager.GetString("str5433", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5434() As String
        Get
            Return ResourceManager.GetString("str5434", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5435() As String
        Get
            Return ResourceManager.GetString("str5435", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5436() As String
        Get
            Return ResourceManager.GetString("str5436", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str544() As String
        Get
            Return ResourceManager.GetString("str544", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5440() As String
        Get
            Return ResourceManager.GetString("str5440", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5441() As String
        Get
            Return ResourceManager.GetString("str5441", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5442() As String
        Get
            Return ResourceManager.GetString("str5442", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5443() As String
        Get
            Return ResourceManager.GetString("str5443", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str545() As String
        Get
            Return ResourceManager.GetString("str545", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5450() As String
        Get
            Return ResourceManager.GetString("str5450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5451() As String
        Get
            Return ResourceManager.GetString("str5451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5452() As String
        Get
            Return ResourceManager.GetString("str5452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5453() As String
        Get
            Return ResourceManager.GetString("str5453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5454() As String
        Get
            Return ResourceManager.GetString("str5454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5455() As String
        Get
            Return ResourceManager.GetString("str5455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5456() As String
        Get
            Return ResourceManager.GetString("str5456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5457() As String
        Get
            Return ResourceManager.GetString("str5457", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5458() As String
        Get
            Return ResourceManager.GetString("str5458", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5459() As String
        Get
            Return ResourceManager.GetString("str5459", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str546() As String
        Get
            Return ResourceManager.GetString("str546", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str547() As String
        Get
            Return ResourceManager.GetString("str547", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5470() As String
        Get
            Return ResourceManager.GetString("str5470", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5471() As String
        Get
            Return ResourceManager.GetString("str5471", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5472() As String
        Get
            Return ResourceManager.GetString("str5472", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5473() As String
        Get
            Return ResourceManager.GetString("str5473", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5474() As String
        Get
            Return ResourceManager.GetString("str5474", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5475() As String
        Get
            Return ResourceManager.GetString("str5475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5476() As String
        Get
            Return ResourceManager.GetString("str5476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5477() As String
        Get
            Return ResourceManager.GetString("str5477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5478() As String
        Get
            Return ResourceManager.GetString("str5478", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5479() As String
        Get
            Return ResourceManager.GetString("str5479", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str548() As String
        Get
            Return ResourceManager.GetString("str548", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5480() As String
        Get
            Return ResourceManager.GetString("str5480", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str549() As String
        Get
            Return ResourceManager.GetString("str549", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5490() As String
        Get
            Return ResourceManager.GetString("str5490", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5491() As String
        Get
            Return ResourceManager.GetString("str5491", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5492() As String
        Get
            Return ResourceManager.GetString("str5492", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5493() As String
        Get
            Return ResourceManager.GetString("str5493", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5494() As String
        Get
            Return ResourceManager.GetString("str5494", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5495() As String
        Get
            Return ResourceManager.GetString("str5495", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5496() As String
        Get
            Return ResourceManager.GetString("str5496", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5497() As String
        Get
            Return ResourceManager.GetString("str5497", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5498() As String
        Get
            Return ResourceManager.GetString("str5498", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5499() As String
        Get
            Return ResourceManager.GetString("str5499", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str55() As String
        Get
            Return ResourceManager.GetString("str55", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str550() As String
        Get
            Return ResourceManager.GetString("str550", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5500() As String
        Get
            Return ResourceManager.GetString("str5500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5501() As String
        Get
            Return ResourceManager.GetString("str5501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5502() As String
        Get
            Return ResourceManager.GetString("str5502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5503() As String
        Get
            Return ResourceManager.GetString("str5503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5504() As String
        Get
            Return ResourceManager.GetString("str5504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5505() As String
        Get
            Return ResourceManager.GetString("str5505", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5506() As String
        Get
            Return ResourceManager.GetString("str5506", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5507() As String
        Get
            Return ResourceManager.GetString("str5507", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5508() As String
        Get
            Return ResourceManager.GetString("str5508", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5509() As String
        Get
            Return ResourceManager.GetString("str5509", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str551() As String
        Get
            Return ResourceManager.GetString("str551", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5510() As String
        Get
            Return ResourceManager.GetString("str5510", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5511() As String
        Get
            Return ResourceManager.GetString("str5511", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5512() As String
        Get
            Return ResourceManager.GetString("str5512", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5513() As String
        Get
            Return ResourceManager.GetString("str5513", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5514() As String
        Get
            Return ResourceManager.GetString("str5514", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5515() As String
        Get
            Return ResourceManager.GetString("str5515", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5516() As String
        Get
            Return ResourceManager.GetString("str5516", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5517() As String
        Get
            Return ResourceManager.GetString("str5517", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5518() As String
        Get
            Return ResourceManager.GetString("str5518", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str552() As String
        Get
            Return ResourceManager.GetString("str552", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5520() As String
        Get
            Return ResourceManager.GetString("str5520", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5521() As String
        Get
            Return ResourceManager.GetString("str5521", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5522() As String
        Get
            Return ResourceManager.GetString("str5522", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5523() As String
        Get
            Return ResourceManager.GetString("str5523", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5524() As String
        Get
            Return ResourceManager.GetString("str5524", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5525() As String
        Get
            Return ResourceManager.GetString("str5525", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5526() As String
        Get
            Return ResourceManager.GetString("str5526", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5527() As String
        Get
            Return ResourceManager.GetString("str5527", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5528() As String
        Get
            Return ResourceManager.GetString("str5528", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5529() As String
        Get
            Return ResourceManager.GetString("str5529", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str553() As String
        Get
            Return ResourceManager.GetString("str553", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5530() As String
        Get
            Return ResourceManager.GetString("str5530", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5531() As String
        Get
            Return ResourceManager.GetString("str5531", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5532() As String
        Get
            Return ResourceManager.GetString("str5532", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5533() As String
        Get
            Return ResourceManager.GetString("str5533", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5534() As String
        Get
            Return ResourceManager.GetString("str5534", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5535() As String
        Get
            Return ResourceManager.GetString("str5535", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5536() As String
        Get
            Return ResourceManager.GetString("str5536", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5537() As String
        Get
            Return ResourceManager.GetString("str5537", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5538() As String
        Get
            Return ResourceManager.GetString("str5538", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5539() As String
        Get
            Return ResourceManager.GetString("str5539", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str554() As String
        Get
            Return ResourceManager.GetString("str554", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5540() As String
        Get
            Return ResourceManager.GetString("str5540", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5541() As String
        Get
            Return ResourceManager.GetString("str5541", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5543() As String
        Get
            Return ResourceManager.GetString("str5543", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str555() As String
        Get
            Return ResourceManager.GetString("str555", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str556() As String
        Get
            Return ResourceManager.GetString("str556", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5560() As String
        Get
            Return ResourceManager.GetString("str5560", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5561() As String
        Get
            Return ResourceManager.GetString("str5561", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5562() As String
        Get
            Return ResourceManager.GetString("str5562", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5563() As String
        Get
            Return ResourceManager.GetString("str5563", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5564() As String
        Get
            Return ResourceManager.GetString("str5564", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5565() As String
        Get
            Return ResourceManager.GetString("str5565", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5566() As String
        Get
            Return ResourceManager.GetString("str5566", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5567() As String
        Get
            Return ResourceManager.GetString("str5567", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5568() As String
        Get
            Return ResourceManager.GetString("str5568", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5569() As String
        Get
            Return ResourceManager.GetString("str5569", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str557() As String
        Get
            Return ResourceManager.GetString("str557", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5570() As String
        Get
            Return ResourceManager.GetString("str5570", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5571() As String
        Get
            Return ResourceManager.GetString("str5571", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5572() As String
        Get
            Return ResourceManager.GetString("str5572", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5573() As String
        Get
            Return ResourceManager.GetString("str5573", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5574() As String
        Get
            Return ResourceManager.GetString("str5574", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5575() As String
        Get
            Return ResourceManager.GetString("str5575", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5576() As String
        Get
            Return ResourceManager.GetString("str5576", resourceCulture)
        End Get
    End Property

End Class
