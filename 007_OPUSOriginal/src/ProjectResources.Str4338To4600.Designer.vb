Partial Public Class ProjectResources

    Public Shared ReadOnly Property str4338() As String
        Get
            Return ResourceManager.GetString("str4338", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4339() As String
        Get
            Return ResourceManager.GetString("str4339", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str434() As String
        Get
            Return ResourceManager.GetString("str434", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4340() As String
        Get
            Return ResourceManager.GetString("str4340", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4341() As String
        Get
            Return ResourceManager.GetString("str4341", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4342() As String
        Get
            Return ResourceManager.GetString("str4342", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4343() As String
        Get
            Return ResourceManager.GetString("str4343", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4344() As String
        Get
            Return ResourceManager.GetString("str4344", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4345() As String
        Get
            Return ResourceManager.GetString("str4345", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4346() As String
        Get
            Return ResourceManager.GetString("str4346", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4347() As String
        Get
            Return ResourceManager.GetString("str4347", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4348() As String
        Get
            Return ResourceManager.GetString("str4348", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4349() As String
        Get
            Return ResourceManager.GetString("str4349", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str435() As String
        Get
            Return ResourceManager.GetString("str435", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4350() As String
        Get
            Return ResourceManager.GetString("str4350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4351() As String
        Get
            Return ResourceManager.GetString("str4351", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4352() As String
        Get
            Return ResourceManager.GetString("str4352", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4353() As String
        Get
            Return ResourceManager.GetString("str4353", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4354() As String
        Get
            Return ResourceManager.GetString("str4354", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4355() As String
        Get
            Return ResourceManager.GetString("str4355", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4356() As String
        Get
            Return ResourceManager.GetString("str4356", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4357() As String
        Get
            Return ResourceManager.GetString("str4357", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4358() As String
        Get
            Return ResourceManager.GetString("str4358", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4359() As String
        Get
            Return ResourceManager.GetString("str4359", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str436() As String
        Get
            Return ResourceManager.GetString("str436", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4360() As String
        Get
            Return ResourceManager.GetString("str4360", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4361() As String
        Get
            Return ResourceManager.GetString("str4361", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4362() As String
        Get
            Return ResourceManager.GetString("str4362", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4363() As String
        Get
            Return ResourceManager.GetString("str4363", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4364() As String
        Get
            Return ResourceManager.GetString("str4364", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4365() As String
        Get
            Return ResourceManager.GetString("str4365", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4366() As String
        Get
            Return ResourceManager.GetString("str4366", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4367() As String
        Get
            Return ResourceManager.GetString("str4367", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4368() As String
        Get
            Return ResourceManager.GetString("str4368", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4369() As String
        Get
            Return ResourceManager.GetString("str4369", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str437() As String
        Get
            Return ResourceManager.GetString("str437", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4370() As String
        Get
            Return ResourceManager.GetString("str4370", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4371() As String
        Get
            Return ResourceManager.GetString("str4371", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4372() As String
        Get
            Return ResourceManager.GetString("str4372", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4373() As String
        Get
            Return ResourceManager.GetString("str4373", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4374() As String
        Get
            Return ResourceManager.GetString("str4374", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4375() As String
        Get
            Return ResourceManager.GetString("str4375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4376() As String
        Get
            Return ResourceManager.GetString("str4376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4377() As String
        Get
            Return ResourceManager.GetString("str4377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4378() As String
        Get
            Return ResourceManager.GetString("str4378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4379() As String
        Get
            Return ResourceManager.GetString("str4379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str438() As String
        Get
            Return ResourceManager.GetString("str438", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4380() As String
        Get
            Return ResourceManager.GetString("str4380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4381() As String
        Get
            Return ResourceManager.GetString("str4381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4382() As String
        Get
            Return ResourceManager.GetString("str4382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4383() As String
        Get
            Return ResourceManager.GetString("str4383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4384() As String
        Get
            Return ResourceManager.GetString("str4384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4385() As String
        Get
            Return ResourceManager.GetString("str4385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4386() As String
        Get
            Return ResourceManager.GetString("str4386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4387() As String
        Get
            Return ResourceManager.GetString("str4387", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4388() As String
        Get
            Return ResourceManager.GetString("str4388", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4389() As String
        Get
            Return ResourceManager.GetString("str4389", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str439() As String
        Get
            Return ResourceManager.GetString("str439", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4390() As String
        Get
            Return ResourceManager.GetString("str4390", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4391() As String
        Get
            Return ResourceManager.GetString("str4391", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4392() As String
        Get
            Return ResourceManager.GetString("str4392", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4393() As String
        Get
            Return ResourceManager.GetString("str4393", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4394() As String
        Get
            Return ResourceManager.GetString("str4394", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4395() As String
        Get
            Return ResourceManager.GetString("str4395", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4396() As String
        Get
            Return ResourceManager.GetString("str4396", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4397() As String
        Get
            Return ResourceManager.GetString("str4397", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4398() As String
        Get
            Return ResourceManager.GetString("str4398", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4399() As String
        Get
            Return ResourceManager.GetString("str4399", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str44() As String
        Get
            Return ResourceManager.GetString("str44", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str440() As String
        Get
            Return ResourceManager.GetString("str440", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4400() As String
        Get
            Return ResourceManager.GetString("str4400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4401() As String
        Get
            Return ResourceManager.GetString("str4401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4402() As String
        Get
            Return ResourceManager.GetString("str4402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4403() As String
        Get
            Return ResourceManager.GetString("str4403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4404() As String
        Get
            Return ResourceManager.GetString("str4404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4405() As String
        Get
            Return ResourceManager.GetString("str4405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4406() As String
        Get
            Return ResourceManager.GetString("str4406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4407() As String
        Get
            Return ResourceManager.GetString("str4407", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4408() As String
        Get
            Return ResourceManager.GetString("str4408", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4409() As String
        Get
            Return ResourceManager.GetString("str4409", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str441() As String
        Get
            Return ResourceManager.GetString("str441", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4410() As String
        Get
            Return ResourceManager.GetString("str4410", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4411() As String
        Get
            Return ResourceManager.GetString("str4411", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4412() As String
        Get
            Return ResourceManager.GetString("str4412", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4413() As String
        Get
            Return ResourceManager.GetString("str4413", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4414() As String
        Get
            Return ResourceManager.GetString("str4414", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4415() As String
        Get
            Return ResourceManager.GetString("str4415", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4416() As String
        Get
            Return ResourceManager.GetString("str4416", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4417() As String
        Get
            Return ResourceManager.GetString("str4417", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4418() As String
        Get
            Return ResourceManager.GetString("str4418", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4419() As String
        Get
            Return ResourceManager.GetString("str4419", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str442() As String
        Get
            Return ResourceManager.GetString("str442", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4420() As String
        Get
            Return ResourceManager.GetString("str4420", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4421() As String
        Get
            Return ResourceManager.GetString("str4421", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4422() As String
        Get
            Return ResourceManager.GetString("str4422", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4423() As String
        Get
            Return ResourceManager.GetString("str4423", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4424() As String
        Get
            Return ResourceManager.GetString("str4424", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4425() As String
        Get
            Return ResourceManager.GetString("str4425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4426() As String
        Get
            Return ResourceManager.GetString("str4426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4427() As String
        Get
            Return ResourceManager.GetString("str4427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4428() As String
        Get
            Return ResourceManager.GetString("str4428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4429() As String
        Get
            Return ResourceManager.GetString("str4429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str443() As String
        Get
            Return ResourceManager.GetString("str443", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4430() As String
        Get
            Return ResourceManager.GetString("str4430", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4431() As String
        Get
            Return ResourceManager.GetString("str4431", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4432() As String
        Get
            Return ResourceManager.GetString("str4432", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4433() As String
        Get
            Return ResourceManager.GetString("str4433", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4434() As String
        Get
            Return ResourceManager.GetString("str4434", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4435() As String
        Get
            Return ResourceManager.GetString("str4435", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4436() As String
        Get
            Return ResourceManager.GetString("str4436", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4437() As String
        Get
            Return ResourceManager.GetString("str4437", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4438() As String
        Get
            Return ResourceManager.GetString("str4438", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4439() As String
        Get
            Return ResourceManager.GetString("str4439", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str444() As String
        Get
            Return ResourceManager.GetString("str444", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4440() As String
        Get
            Return ResourceManager.GetString("str4440", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4441() As String
        Get
            Return ResourceManager.GetString("str4441", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4442() As String
        Get
            Return ResourceManager.GetString("str4442", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4443() As String
        Get
            Return ResourceManager.GetString("str4443", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4444() As String
        Get
            Return ResourceManager.GetString("str4444", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4445() As String
        Get
            Return ResourceManager.GetString("str4445", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4446() As String
        Get
            Return ResourceManager.GetString("str4446", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4447() As String
        Get
            Return ResourceManager.GetString("str4447", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4448() As String
        Get
            Return ResourceManager.GetString("str4448", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4449() As String
        Get
            Return ResourceManager.GetString("str4449", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str445() As String
        Get
            Return ResourceManager.GetString("str445", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4450() As String
        Get
            Return ResourceManager.GetString("str4450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4451() As String
        Get
            Return ResourceManager.GetString("str4451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4452() As String
        Get
            Return ResourceManager.GetString("str4452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4453() As String
        Get
            Return ResourceManager.GetString("str4453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4454() As String
        Get
            Return ResourceManager.GetString("str4454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4455() As String
        Get
            Return ResourceManager.GetString("str4455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4456() As String
        Get
            Return ResourceManager.GetString("str4456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4457() As String
        Get
            Return ResourceManager.GetString("str4457", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4458() As String
        Get
            Return ResourceManager.GetString("str4458", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4459() As String
        Get
            Return ResourceManager.GetString("str4459", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str446() As String
        Get
            Return ResourceManager.GetString("str446", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4460() As String
        Get
            Return ResourceManager.GetString("str4460", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4461() As String
        Get
            Return ResourceManager.GetString("str4461", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4462() As String
        Get
            Return ResourceManager.GetString("str4462", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4463() As String
        Get
            Return ResourceManager.GetString("str4463", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4464() As String
        Get
            Return ResourceManager.GetString("str4464", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4465() As String
        Get
            Return ResourceManager.GetString("str4465", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4466() As String
        Get
            Return ResourceManager.GetString("str4466", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4467() As String
        Get
            Return ResourceManager.GetString("str4467", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4468() As String
        Get
            Return ResourceManager.GetString("str4468", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4469() As String
        Get
            Return ResourceManager.GetString("str4469", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str447() As String
        Get
            Return ResourceManager.GetString("str447", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4470() As String
        Get
            Return ResourceManager.GetString("str4470", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4471() As String
        Get
            Return ResourceManager.GetString("str4471", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4472() As String
        Get
            Return ResourceManager.GetString("str4472", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4473() As String
        Get
            Return ResourceManager.GetString("str4473", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4474() As String
        Get
            Return ResourceManager.GetString("str4474", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4475() As String
        Get
            Return ResourceManager.GetString("str4475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4476() As String
        Get
            Return ResourceManager.GetString("str4476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4477() As String
        Get
            Return ResourceManager.GetString("str4477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4478() As String
        Get
            Return ResourceManager.GetString("str4478", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4479() As String
        Get
            Return ResourceManager.GetString("str4479", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str448() As String
        Get
            Return ResourceManager.GetString("str448", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4480() As String
        Get
            Return ResourceManager.GetString("str4480", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4481() As String
        Get
            Return ResourceManager.GetString("str4481", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4482() As String
        Get
            Return ResourceManager.GetString("str4482", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4483() As String
        Get
            Return ResourceManager.GetString("str4483", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4484() As String
        Get
            Return ResourceManager.GetString("str4484", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4485() As String
        Get
            Return ResourceManager.GetString("str4485", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4486() As String
        Get
            Return ResourceManager.GetString("str4486", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4487() As String
        Get
            Return ResourceManager.GetString("str4487", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4488() As String
        Get
            Return ResourceManager.GetString("str4488", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4489() As String
        Get
            Return ResourceManager.GetString("str4489", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str449() As String
        Get
            Return ResourceManager.GetString("str449", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4490() As String
        Get
            Return ResourceManager.GetString("str4490", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4491() As String
        Get
            Return ResourceManager.GetString("str4491", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4492() As String
        Get
            Return ResourceManager.GetString("str4492", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4493() As String
        Get
            Return ResourceManager.GetString("str4493", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4494() As String
        Get
            Return ResourceManager.GetString("str4494", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4495() As String
        Get
            Return ResourceManager.GetString("str4495", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4496() As String
        Get
            Return ResourceManager.GetString("str4496", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4497() As String
        Get
            Return ResourceManager.GetString("str4497", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4498() As String
        Get
            Return ResourceManager.GetString("str4498", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4499() As String
        Get
            Return ResourceManager.GetString("str4499", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str45() As String
        Get
            Return ResourceManager.GetString("str45", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str450() As String
        Get
            Return ResourceManager.GetString("str450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4500() As String
        Get
            Return ResourceManager.GetString("str4500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4501() As String
        Get
            Return ResourceManager.GetString("str4501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4502() As String
        Get
            Return ResourceManager.GetString("str4502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4503() As String
        Get
            Return ResourceManager.GetString("str4503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4504() As String
        Get
            Return ResourceManager.GetString("str4504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4505() As String
        Get
            Return ResourceManager.GetString("str4505", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4506() As String
        Get
            Return ResourceManager.GetString("str4506", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4507() As String
        Get
            Return ResourceManager.GetString("str4507", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4508() As String
        Get
            Return ResourceManager.GetString("str4508", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4509() As String
        Get
            Return ResourceManager.GetString("str4509", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str451() As String
        Get
            Return ResourceManager.GetString("str451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4510() As String
        Get
            Return ResourceManager.GetString("str4510", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4511() As String
        Get
            Return ResourceManager.GetString("str4511", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4512() As String
        Get
            Return ResourceManager.GetString("str4512", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4513() As String
        Get
            Return ResourceManager.GetString("str4513", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4514() As String
        Get
            Return ResourceManager.GetString("str4514", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4515() As String
        Get
            Return ResourceManager.GetString("str4515", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4516() As String
        Get
            Return ResourceManager.GetString("str4516", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4517() As String
        Get
            Return ResourceManager.GetString("str4517", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4518() As String
        Get
            Return ResourceManager.GetString("str4518", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4519() As String
        Get
            Return ResourceManager.GetString("str4519", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str452() As String
        Get
            Return ResourceManager.GetString("str452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4520() As String
        Get
            Return ResourceManager.GetString("str4520", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4521() As String
        Get
            Return ResourceManager.GetString("str4521", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4522() As String
        Get
            Return ResourceManager.GetString("str4522", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4523() As String
        Get
            Return ResourceManager.GetString("str4523", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4524() As String
        Get
            Return ResourceManager.GetString("str4524", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4525() As String
        Get
            Return ResourceManager.GetString("str4525", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4526() As String
        Get
            Return ResourceManager.GetString("str4526", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4527() As String
        Get
            Return ResourceManager.GetString("str4527", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4528() As String
        Get
            Return ResourceManager.GetString("str4528", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4529() As String
        Get
            Return ResourceManager.GetString("str4529", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str453() As String
        Get
            Return ResourceManager.GetString("str453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4530() As String
        Get
            Return ResourceManager.GetString("str4530", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4531() As String
        Get
            Return ResourceManager.GetString("str4531", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4532() As String
        Get
            Return ResourceManager.GetString("str4532", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4533() As String
        Get
            Return ResourceManager.GetString("str4533", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4534() As String
        Get
            Return ResourceManager.GetString("str4534", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4535() As String
        Get
            Return ResourceManager.GetString("str4535", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4536() As String
        Get
            Return ResourceManager.GetString("str4536", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4537() As String
        Get
            Return ResourceManager.GetString("str4537", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4538() As String
        Get
            Return ResourceManager.GetString("str4538", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4539() As String
        Get
            Return ResourceManager.GetString("str4539", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str454() As String
        Get
            Return ResourceManager.GetString("str454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4540() As String
        Get
            Return ResourceManager.GetString("str4540", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4541() As String
        Get
            Return ResourceManager.GetString("str4541", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4542() As String
        Get
            Return ResourceManager.GetString("str4542", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4543() As String
        Get
            Return ResourceManager.GetString("str4543", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4544() As String
        Get
            Return ResourceManager.GetString("str4544", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4545() As String
        Get
            Return ResourceManager.GetString("str4545", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4546() As String
        Get
            Return ResourceManager.GetString("str4546", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4547() As String
        Get
            Return ResourceManager.GetString("str4547", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4548() As String
        Get
            Return ResourceManager.GetString("str4548", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4549() As String
        Get
            Return ResourceManager.GetString("str4549", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str455() As String
        Get
            Return ResourceManager.GetString("str455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4550() As String
        Get
            Return ResourceManager.GetString("str4550", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4551() As String
        Get
            Return ResourceManager.GetString("str4551", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4552() As String
        Get
            Return ResourceManager.GetString("str4552", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4553() As String
        Get
            Return ResourceManager.GetString("str4553", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4554() As String
        Get
            Return ResourceManager.GetString("str4554", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4555() As String
        Get
            Return ResourceManager.GetString("str4555", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4556() As String
        Get
            Return ResourceManager.GetString("str4556", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4557() As String
        Get
            Return ResourceManager.GetString("str4557", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4558() As String
        Get
            Return ResourceManager.GetString("str4558", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4559() As String
        Get
            Return ResourceManager.GetString("str4559", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str456() As String
        Get
            Return ResourceManager.GetString("str456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4560() As String
        Get
            Return ResourceManager.GetString("str4560", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4561() As String
        Get
            Return ResourceManager.GetString("str4561", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4562() As String
        Get
            Return ResourceManager.GetString("str4562", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4563() As String
        Get
            Return ResourceManager.GetString("str4563", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4564() As String
        Get
            Return ResourceManager.GetString("str4564", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4565() As String
        Get
            Return ResourceManager.GetString("str4565", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4566() As String
        Get
            Return ResourceManager.GetString("str4566", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4567() As String
        Get
            Return ResourceManager.GetString("str4567", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4568() As String
        Get
            Return ResourceManager.GetString("str4568", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4569() As String
        Get
            Return ResourceManager.GetString("str4569", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str457() As String
        Get
            Return ResourceManager.GetString("str457", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4570() As String
        Get
            Return ResourceManager.GetString("str4570", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4571() As String
        Get
            Return ResourceManager.GetString("str4571", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4572() As String
        Get
            Return ResourceManager.GetString("str4572", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4573() As String
        Get
            Return ResourceManager.GetString("str4573", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4574() As String
        Get
            Return ResourceManager.GetString("str4574", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4575() As String
        Get
            Return ResourceManager.GetString("str4575", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4576() As String
        Get
            Return ResourceManager.GetString("str4576", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4577() As String
        Get
            Return ResourceManager.GetString("str4577", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4578() As String
        Get
            Return ResourceManager.GetString("str4578", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4579() As String
        Get
            Return ResourceManager.GetString("str4579", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str458() As String
        Get
            Return ResourceManager.GetString("str458", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4580() As String
        Get
            Return ResourceManager.GetString("str4580", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4581() As String
        Get
            Return ResourceManager.GetString("str4581", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4582() As String
        Get
            Return ResourceManager.GetString("str4582", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4583() As String
        Get
            Return ResourceManager.GetString("str4583", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4584() As String
        Get
            Return ResourceManager.GetString("str4584", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4585() As String
        Get
            Return ResourceManager.GetString("str4585", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4586() As String
        Get
            Return ResourceManager.GetString("str4586", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4587() As String
        Get
            Return ResourceManager.GetString("str4587", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4588() As String
        Get
            Return ResourceManager.GetString("str4588", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4589() As String
        Get
            Return ResourceManager.GetString("str4589", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str459() As String
        Get
            Return ResourceManager.GetString("str459", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4590() As String
        Get
            Return ResourceManager.GetString("str4590", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4591() As String
        Get
            Return ResourceManager.GetString("str4591", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4592() As String
        Get
            Return ResourceManager.GetString("str4592", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4593() As String
        Get
            Return ResourceManager.GetString("str4593", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4594() As String
        Get
            Return ResourceManager.GetString("str4594", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4595() As String
        Get
            Return ResourceManager.GetString("str4595", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4596() As String
        Get
            Return ResourceManager.GetString("str4596", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4597() As String
        Get
            Return ResourceManager.GetString("str4597", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4598() As String
        Get
            Return ResourceManager.GetString("str4598", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4599() As String
        Get
            Return ResourceManager.GetString("str4599", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str46() As String
        Get
            Return ResourceManager.GetString("str46", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str460() As String
        Get
            Return ResourceManager.GetString("str460", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4600() As String
        Get
            Return ResourceManager.GetString("str4600", resourceCulture)
        End Get
    End Property

End Class
