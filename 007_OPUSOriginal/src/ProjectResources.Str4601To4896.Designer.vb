Option Strict On
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
Partial Public Class ProjectResources

    Public Shared ReadOnly Property str4601() As String
        Get
            Return ResourceManager.GetString("str4601", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4602() As String
        Get
            Return ResourceManager.GetString("str4602", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4603() As String
        Get
            Return ResourceManager.GetString("str4603", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4604() As String
        Get
            Return ResourceManager.GetString("str4604", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4605() As String
        Get
            Return ResourceManager.GetString("str4605", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4606() As String
        Get
            Return ResourceManager.GetString("str4606", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4607() As String
        Get
            Return ResourceManager.GetString("str4607", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4608() As String
        Get
            Return ResourceManager.GetString("str4608", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4609() As String
        Get
            Return ResourceManager.GetString("str4609", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str461() As String
        Get
            Return ResourceManager.GetString("str461", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4610() As String
        Get
            Return ResourceManager.GetString("str4610", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4611() As String
        Get
            Return ResourceManager.GetString("str4611", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4612() As String
        Get
            Return ResourceManager.GetString("str4612", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4613() As String
        Get
            Return ResourceManager.GetString("str4613", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4614() As String
        Get
            Return ResourceManager.GetString("str4614", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4615() As String
        Get
            Return ResourceManager.GetString("str4615", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4616() As String
        Get
            Return ResourceManager.GetString("str4616", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4617() As String
        Get
            Return ResourceManager.GetString("str4617", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4618() As String
        Get
            Return ResourceManager.GetString("str4618", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4619() As String
        Get
            Return ResourceManager.GetString("str4619", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str462() As String
        Get
            Return ResourceManager.GetString("str462", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4620() As String
        Get
            Return ResourceManager.GetString("str4620", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4621() As String
        Get
            Return ResourceManager.GetString("str4621", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4622() As String
        Get
            Return ResourceManager.GetString("str4622", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4623() As String
        Get
            Return ResourceManager.GetString("str4623", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4624() As String
        Get
            Return ResourceManager.GetString("str4624", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4625() As String
        Get
            Return ResourceManager.GetString("str4625", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4626() As String
        Get
            Return ResourceManager.GetString("str4626", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4627() As String
        Get
            Return ResourceManager.GetString("str4627", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4628() As String
        Get
            Return ResourceManager.GetString("str4628", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4629() As String
        Get
            Return ResourceManager.GetString("str4629", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str463() As String
        Get
            Return ResourceManager.GetString("str463", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4630() As String
        Get
            Return ResourceManager.GetString("str4630", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4631() As String
        Get
            Return ResourceManager.GetString("str4631", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4632() As String
        Get
            Return ResourceManager.GetString("str4632", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4633() As String
        Get
            Return ResourceManager.GetString("str4633", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4634() As String
        Get
            Return ResourceManager.GetString("str4634", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4635() As String
        Get
            Return ResourceManager.GetString("str4635", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4636() As String
        Get
            Return ResourceManager.GetString("str4636", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4637() As String
        Get
            Return ResourceManager.GetString("str4637", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4638() As String
        Get
            Return ResourceManager.GetString("str4638", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4639() As String
        Get
            Return ResourceManager.GetString("str4639", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str464() As String
        Get
            Return ResourceManager.GetString("str464", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4640() As String
        Get
            Return ResourceManager.GetString("str4640", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4641() As String
        Get
            Return ResourceManager.GetString("str4641", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4642() As String
        Get
            Return ResourceManager.GetString("str4642", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4643() As String
        Get
            Return ResourceManager.GetString("str4643", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4644() As String
        Get
            Return ResourceManager.GetString("str4644", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4645() As String
        Get
            Return ResourceManager.GetString("str4645", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4646() As String
        Get
            Return ResourceManager.GetString("str4646", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4647() As String
        Get
            Return ResourceManager.GetString("str4647", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4648() As String
        Get
            Return ResourceManager.GetString("str4648", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4649() As String
        Get
            Return ResourceManager.GetString("str4649", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str465() As String
        Get
            Return ResourceManager.GetString("str465", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4650() As String
        Get
            Return ResourceManager.GetString("str4650", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4651() As String
        Get
            Return ResourceManager.GetString("str4651", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4652() As String
        Get
            Return ResourceManager.GetString("str4652", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4653() As String
        Get
            Return ResourceManager.GetString("str4653", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4654() As String
        Get
            Return ResourceManager.GetString("str4654", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4655() As String
        Get
            Return ResourceManager.GetString("str4655", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4656() As String
        Get
            Return ResourceManager.GetString("str4656", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4657() As String
        Get
            Return ResourceManager.GetString("str4657", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4658() As String
        Get
            Return ResourceManager.GetString("str4658", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4659() As String
        Get
            Return ResourceManager.GetString("str4659", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str466() As String
        Get
            Return ResourceManager.GetString("str466", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4660() As String
        Get
            Return ResourceManager.GetString("str4660", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4661() As String
        Get
            Return ResourceManager.GetString("str4661", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4662() As String
        Get
            Return ResourceManager.GetString("str4662", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4663() As String
        Get
            Return ResourceManager.GetString("str4663", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4664() As String
        Get
            Return ResourceManager.GetString("str4664", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4665() As String
        Get
            Return ResourceManager.GetString("str4665", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4666() As String
        Get
            Return ResourceManager.GetString("str4666", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4667() As String
        Get
            Return ResourceManager.GetString("str4667", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4668() As String
        Get
            Return ResourceManager.GetString("str4668", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4669() As String
        Get
            Return ResourceManager.GetString("str4669", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str467() As String
        Get
            Return ResourceManager.GetString("str467", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4670() As String
        Get
            Return ResourceManager.GetString("str4670", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4671() As String
        Get
            Return ResourceManager.GetString("str4671", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4672() As String
        Get
            Return ResourceManager.GetString("str4672", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4673() As String
        Get
            Return ResourceManager.GetString("str4673", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4674() As String
        Get
            Return ResourceManager.GetString("str4674", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4675() As String
        Get
            Return ResourceManager.GetString("str4675", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4676() As String
        Get
            Return ResourceManager.GetString("str4676", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4677() As String
        Get
            Return ResourceManager.GetString("str4677", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4678() As String
        Get
            Return ResourceManager.GetString("str4678", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4679() As String
        Get
            Return ResourceManager.GetString("str4679", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str468() As String
        Get
            Return ResourceManager.GetString("str468", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4680() As String
        Get
            Return ResourceManager.GetString("str4680", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4681() As String
        Get
            Return ResourceManager.GetString("str4681", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4682() As String
        Get
            Return ResourceManager.GetString("str4682", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4683() As String
        Get
            Return ResourceManager.GetString("str4683", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4684() As String
        Get
            Return ResourceManager.GetString("str4684", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4685() As String
        Get
            Return ResourceManager.GetString("str4685", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4686() As String
        Get
            Return ResourceManager.GetString("str4686", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4687() As String
        Get
            Return ResourceManager.GetString("str4687", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4688() As String
        Get
            Return ResourceManager.GetString("str4688", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4689() As String
        Get
            Return ResourceManager.GetString("str4689", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str469() As String
        Get
            Return ResourceManager.GetString("str469", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4690() As String
        Get
            Return ResourceManager.GetString("str4690", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4691() As String
        Get
            Return ResourceManager.GetString("str4691", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4692() As String
        Get
            Return ResourceManager.GetString("str4692", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4693() As String
        Get
            Return ResourceManager.GetString("str4693", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4694() As String
        Get
            Return ResourceManager.GetString("str4694", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4695() As String
        Get
            Return ResourceManager.GetString("str4695", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4696() As String
        Get
            Return ResourceManager.GetString("str4696", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4697() As String
        Get
            Return ResourceManager.GetString("str4697", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4698() As String
        Get
            Return ResourceManager.GetString("str4698", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4699() As String
        Get
            Return ResourceManager.GetString("str4699", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str47() As String
        Get
            Return ResourceManager.GetString("str47", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str470() As String
        Get
            Return ResourceManager.GetString("str470", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4700() As String
        Get
            Return ResourceManager.GetString("str4700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4701() As String
        Get
            Return ResourceManager.GetString("str4701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4702() As String
        Get
            Return ResourceManager.GetString("str4702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4703() As String
        Get
            Return ResourceManager.GetString("str4703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4704() As String
        Get
            Return ResourceManager.GetString("str4704", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4705() As String
        Get
            Return ResourceManager.GetString("str4705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4706() As String
        Get
            Return ResourceManager.GetString("str4706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4707() As String
        Get
            Return ResourceManager.GetString("str4707", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4708() As String
        Get
            Return ResourceManager.GetString("str4708", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4709() As String
        Get
            Return ResourceManager.GetString("str4709", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str471() As String
        Get
            Return ResourceManager.GetString("str471", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4710() As String
        Get
            Return ResourceManager.GetString("str4710", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4711() As String
        Get
            Return ResourceManager.GetString("str4711", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4712() As String
        Get
            Return ResourceManager.GetString("str4712", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4713() As String
        Get
            Return ResourceManager.GetString("str4713", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4714() As String
        Get
            Return ResourceManager.GetString("str4714", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4715() As String
        Get
            Return ResourceManager.GetString("str4715", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4716() As String
        Get
            Return ResourceManager.GetString("str4716", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4717() As String
        Get
            Return ResourceManager.GetString("str4717", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4718() As String
        Get
            Return ResourceManager.GetString("str4718", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4719() As String
        Get
            Return ResourceManager.GetString("str4719", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str472() As String
        Get
            Return ResourceManager.GetString("str472", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4720() As String
        Get
            Return ResourceManager.GetString("str4720", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4721() As String
        Get
            Return ResourceManager.GetString("str4721", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4722() As String
        Get
            Return ResourceManager.GetString("str4722", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4723() As String
        Get
            Return ResourceManager.GetString("str4723", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4724() As String
        Get
            Return ResourceManager.GetString("str4724", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4725() As String
        Get
            Return ResourceManager.GetString("str4725", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4726() As String
        Get
            Return ResourceManager.GetString("str4726", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4727() As String
        Get
            Return ResourceManager.GetString("str4727", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4728() As String
        Get
            Return ResourceManager.GetString("str4728", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4729() As String
        Get
            Return ResourceManager.GetString("str4729", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str473() As String
        Get
            Return ResourceManager.GetString("str473", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4730() As String
        Get
            Return ResourceManager.GetString("str4730", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4731() As String
        Get
            Return ResourceManager.GetString("str4731", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4732() As String
        Get
            Return ResourceManager.GetString("str4732", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4733() As String
        Get
            Return ResourceManager.GetString("str4733", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4734() As String
        Get
            Return ResourceManager.GetString("str4734", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4735() As String
        Get
            Return ResourceManager.GetString("str4735", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4736() As String
        Get
            Return ResourceManager.GetString("str4736", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4737() As String
        Get
            Return ResourceManager.GetString("str4737", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4738() As String
        Get
            Return ResourceManager.GetString("str4738", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4739() As String
        Get
            Return ResourceManager.GetString("str4739", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str474() As String
        Get
            Return ResourceManager.GetString("str474", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4740() As String
        Get
            Return ResourceManager.GetString("str4740", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4741() As String
        Get
            Return ResourceManager.GetString("str4741", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4742() As String
        Get
            Return ResourceManager.GetString("str4742", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4743() As String
        Get
            Return ResourceManager.GetString("str4743", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4744() As String
        Get
            Return ResourceManager.GetString("str4744", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4745() As String
        Get
            Return ResourceManager.GetString("str4745", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4746() As String
        Get
            Return ResourceManager.GetString("str4746", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4747() As String
        Get
            Return ResourceManager.GetString("str4747", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4748() As String
        Get
            Return ResourceManager.GetString("str4748", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4749() As String
        Get
            Return ResourceManager.GetString("str4749", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str475() As String
        Get
            Return ResourceManager.GetString("str475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4750() As String
        Get
            Return ResourceManager.GetString("str4750", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4751() As String
        Get
            Return ResourceManager.GetString("str4751", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4752() As String
        Get
            Return ResourceManager.GetString("str4752", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4753() As String
        Get
            Return ResourceManager.GetString("str4753", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4754() As String
        Get
            Return ResourceManager.GetString("str4754", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4755() As String
        Get
            Return ResourceManager.GetString("str4755", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4756() As String
        Get
            Return ResourceManager.GetString("str4756", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4757() As String
        Get
            Return ResourceManager.GetString("str4757", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4758() As String
        Get
            Return ResourceManager.GetString("str4758", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4759() As String
        Get
            Return ResourceManager.GetString("str4759", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str476() As String
        Get
            Return ResourceManager.GetString("str476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4760() As String
        Get
            Return ResourceManager.GetString("str4760", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4761() As String
        Get
            Return ResourceManager.GetString("str4761", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4762() As String
        Get
            Return ResourceManager.GetString("str4762", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4763() As String
        Get
            Return ResourceManager.GetString("str4763", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4764() As String
        Get
            Return ResourceManager.GetString("str4764", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4765() As String
        Get
            Return ResourceManager.GetString("str4765", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4766() As String
        Get
            Return ResourceManager.GetString("str4766", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4767() As String
        Get
            Return ResourceManager.GetString("str4767", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4768() As String
        Get
            Return ResourceManager.GetString("str4768", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4769() As String
        Get
            Return ResourceManager.GetString("str4769", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str477() As String
        Get
            Return ResourceManager.GetString("str477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4770() As String
        Get
            Return ResourceManager.GetString("str4770", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4771() As String
        Get
            Return ResourceManager.GetString("str4771", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4772() As String
        Get
            Return ResourceManager.GetString("str4772", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4773() As String
        Get
            Return ResourceManager.GetString("str4773", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4774() As String
        Get
            Return ResourceManager.GetString("str4774", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4775() As String
        Get
            Return ResourceManager.GetString("str4775", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4779() As String
        Get
            Return ResourceManager.GetString("str4779", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str478() As String
        Get
            Return ResourceManager.GetString("str478", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str479() As String
        Get
            Return ResourceManager.GetString("str479", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str48() As String
        Get
            Return ResourceManager.GetString("str48", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str480() As String
        Get
            Return ResourceManager.GetString("str480", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4800() As String
        Get
            Return ResourceManager.GetString("str4800", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4801() As String
        Get
            Return ResourceManager.GetString("str4801", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4802() As String
        Get
            Return ResourceManager.GetString("str4802", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4803() As String
        Get
            Return ResourceManager.GetString("str4803", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4804() As String
        Get
            Return ResourceManager.GetString("str4804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4805() As String
        Get
            Return ResourceManager.GetString("str4805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4806() As String
        Get
            Return ResourceManager.GetString("str4806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4807() As String
        Get
            Return ResourceManager.GetString("str4807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4808() As String
        Get
            Return ResourceManager.GetString("str4808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4809() As String
        Get
            Return ResourceManager.GetString("str4809", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4810() As String
        Get
            Return ResourceManager.GetString("str4810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4811() As String
        Get
            Return ResourceManager.GetString("str4811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4812() As String
        Get
            Return ResourceManager.GetString("str4812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4813() As String
        Get
            Return ResourceManager.GetString("str4813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4814() As String
        Get
            Return ResourceManager.GetString("str4814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4815() As String
        Get
            Return ResourceManager.GetString("str4815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4816() As String
        Get
            Return ResourceManager.GetString("str4816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4817() As String
        Get
            Return ResourceManager.GetString("str4817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4818() As String
        Get
            Return ResourceManager.GetString("str4818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4819() As String
        Get
            Return ResourceManager.GetString("str4819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4820() As String
        Get
            Return ResourceManager.GetString("str4820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4821() As String
        Get
            Return ResourceManager.GetString("str4821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4822() As String
        Get
            Return ResourceManager.GetString("str4822", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4823() As String
        Get
            Return ResourceManager.GetString("str4823", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4824() As String
        Get
            Return ResourceManager.GetString("str4824", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4825() As String
        Get
            Return ResourceManager.GetString("str4825", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4826() As String
        Get
            Return ResourceManager.GetString("str4826", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4827() As String
        Get
            Return ResourceManager.GetString("str4827", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4828() As String
        Get
            Return ResourceManager.GetString("str4828", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4829() As String
        Get
            Return ResourceManager.GetString("str4829", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4830() As String
        Get
            Return ResourceManager.GetString("str4830", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4831() As String
        Get
            Return ResourceManager.GetString("str4831", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4832() As String
        Get
            Return ResourceManager.GetString("str4832", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4833() As String
        Get
            Return ResourceManager.GetString("str4833", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4834() As String
        Get
            Return ResourceManager.GetString("str4834", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4835() As String
        Get
            Return ResourceManager.GetString("str4835", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4836() As String
        Get
            Return ResourceManager.GetString("str4836", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4837() As String
        Get
            Return ResourceManager.GetString("str4837", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4838() As String
        Get
            Return ResourceManager.GetString("str4838", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4839() As String
        Get
            Return ResourceManager.GetString("str4839", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4840() As String
        Get
            Return ResourceManager.GetString("str4840", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4841() As String
        Get
            Return ResourceManager.GetString("str4841", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4842() As String
        Get
            Return ResourceManager.GetString("str4842", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4843() As String
        Get
            Return ResourceManager.GetString("str4843", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4844() As String
        Get
            Return ResourceManager.GetString("str4844", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4845() As String
        Get
            Return ResourceManager.GetString("str4845", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4846() As String
        Get
            Return ResourceManager.GetString("str4846", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4847() As String
        Get
            Return ResourceManager.GetString("str4847", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4848() As String
        Get
            Return ResourceManager.GetString("str4848", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4849() As String
        Get
            Return ResourceManager.GetString("str4849", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4850() As String
        Get
            Return ResourceManager.GetString("str4850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4851() As String
        Get
            Return ResourceManager.GetString("str4851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4852() As String
        Get
            Return ResourceManager.GetString("str4852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4853() As String
        Get
            Return ResourceManager.GetString("str4853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4854() As String
        Get
            Return ResourceManager.GetString("str4854", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4855() As String
        Get
            Return ResourceManager.GetString("str4855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4859() As String
        Get
            Return ResourceManager.GetString("str4859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4860() As String
        Get
            Return ResourceManager.GetString("str4860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4861() As String
        Get
            Return ResourceManager.GetString("str4861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4862() As String
        Get
            Return ResourceManager.GetString("str4862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4863() As String
        Get
            Return ResourceManager.GetString("str4863", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4864() As String
        Get
            Return ResourceManager.GetString("str4864", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4865() As String
        Get
            Return ResourceManager.GetString("str4865", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4866() As String
        Get
            Return ResourceManager.GetString("str4866", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4867() As String
        Get
            Return ResourceManager.GetString("str4867", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4868() As String
        Get
            Return ResourceManager.GetString("str4868", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4869() As String
        Get
            Return ResourceManager.GetString("str4869", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4870() As String
        Get
            Return ResourceManager.GetString("str4870", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4871() As String
        Get
            Return ResourceManager.GetString("str4871", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4872() As String
        Get
            Return ResourceManager.GetString("str4872", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4873() As String
        Get
            Return ResourceManager.GetString("str4873", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4874() As String
        Get
            Return ResourceManager.GetString("str4874", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4875() As String
        Get
            Return ResourceManager.GetString("str4875", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4876() As String
        Get
            Return ResourceManager.GetString("str4876", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4877() As String
        Get
            Return ResourceManager.GetString("str4877", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4878() As String
        Get
            Return ResourceManager.GetString("str4878", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4879() As String
        Get
            Return ResourceManager.GetString("str4879", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4880() As String
        Get
            Return ResourceManager.GetString("str4880", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4881() As String
        Get
            Return ResourceManager.GetString("str4881", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4882() As String
        Get
            Return ResourceManager.GetString("str4882", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4883() As String
        Get
            Return ResourceManager.GetString("str4883", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4884() As String
        Get
            Return ResourceManager.GetString("str4884", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4885() As String
        Get
            Return ResourceManager.GetString("str4885", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4886() As String
        Get
            Return ResourceManager.GetString("str4886", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4887() As String
        Get
            Return ResourceManager.GetString("str4887", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4888() As String
        Get
            Return ResourceManager.GetString("str4888", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4889() As String
        Get
            Return ResourceManager.GetString("str4889", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str489() As String
        Get
            Return ResourceManager.GetString("str489", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4890() As String
        Get
            Return ResourceManager.GetString("str4890", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4891() As String
        Get
            Return ResourceManager.GetString("str4891", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4892() As String
        Get
            Return ResourceManager.GetString("str4892", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4893() As String
        Get
            Return ResourceManager.GetString("str4893", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4894() As String
        Get
            Return ResourceManager.GetString("str4894", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4895() As String
        Get
            Return ResourceManager.GetString("str4895", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4896() As String
        Get
            Return ResourceManager.GetString("str4896", resourceCulture)
        End Get
    End Property
End Class
