Option Strict On
Option Explicit On

Imports System

Partial Public Class ProjectResources

    Public Shared ReadOnly Property str3997() As String
        Get
            Return ResourceManager.GetString("str3997", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3998() As String
        Get
            Return ResourceManager.GetString("str3998", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3999() As String
        Get
            Return ResourceManager.GetString("str3999", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4() As String
        Get
            Return ResourceManager.GetString("str4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str40() As String
        Get
            Return ResourceManager.GetString("str40", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str400() As String
        Get
            Return ResourceManager.GetString("str400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4000() As String
        Get
            Return ResourceManager.GetString("str4000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4001() As String
        Get
            Return ResourceManager.GetString("str4001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4002() As String
        Get
            Return ResourceManager.GetString("str4002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4003() As String
        Get
            Return ResourceManager.GetString("str4003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4004() As String
        Get
            Return ResourceManager.GetString("str4004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4005() As String
        Get
            Return ResourceManager.GetString("str4005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4006() As String
        Get
            Return ResourceManager.GetString("str4006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4007() As String
        Get
            Return ResourceManager.GetString("str4007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4008() As String
        Get
            Return ResourceManager.GetString("str4008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4009() As String
        Get
            Return ResourceManager.GetString("str4009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str401() As String
        Get
            Return ResourceManager.GetString("str401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4010() As String
        Get
            Return ResourceManager.GetString("str4010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4011() As String
        Get
            Return ResourceManager.GetString("str4011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4012() As String
        Get
            Return ResourceManager.GetString("str4012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4013() As String
        Get
            Return ResourceManager.GetString("str4013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4014() As String
        Get
            Return ResourceManager.GetString("str4014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4015() As String
        Get
            Return ResourceManager.GetString("str4015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4016() As String
        Get
            Return ResourceManager.GetString("str4016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4017() As String
        Get
            Return ResourceManager.GetString("str4017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4018() As String
        Get
            Return ResourceManager.GetString("str4018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4019() As String
        Get
            Return ResourceManager.GetString("str4019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str402() As String
        Get
            Return ResourceManager.GetString("str402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4020() As String
        Get
            Return ResourceManager.GetString("str4020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4021() As String
        Get
            Return ResourceManager.GetString("str4021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4022() As String
        Get
            Return ResourceManager.GetString("str4022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4023() As String
        Get
            Return ResourceManager.GetString("str4023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4024() As String
        Get
            Return ResourceManager.GetString("str4024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4025() As String
        Get
            Return ResourceManager.GetString("str4025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4026() As String
        Get
            Return ResourceManager.GetString("str4026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4027() As String
        Get
            Return ResourceManager.GetString("str4027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4028() As String
        Get
            Return ResourceManager.GetString("str4028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4029() As String
        Get
            Return ResourceManager.GetString("str4029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str403() As String
        Get
            Return ResourceManager.GetString("str403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4030() As String
        Get
            Return ResourceManager.GetString("str4030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4031() As String
        Get
            Return ResourceManager.GetString("str4031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4032() As String
        Get
            Return ResourceManager.GetString("str4032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4033() As String
        Get
            Return ResourceManager.GetString("str4033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4034() As String
        Get
            Return ResourceManager.GetString("str4034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4035() As String
        Get
            Return ResourceManager.GetString("str4035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4036() As String
        Get
            Return ResourceManager.GetString("str4036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4037() As String
        Get
            Return ResourceManager.GetString("str4037", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4038() As String
        Get
            Return ResourceManager.GetString("str4038", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4039() As String
        Get
            Return ResourceManager.GetString("str4039", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str404() As String
        Get
            Return ResourceManager.GetString("str404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4040() As String
        Get
            Return ResourceManager.GetString("str4040", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4041() As String
        Get
            Return ResourceManager.GetString("str4041", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4042() As String
        Get
            Return ResourceManager.GetString("str4042", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4043() As String
        Get
            Return ResourceManager.GetString("str4043", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4044() As String
        Get
            Return ResourceManager.GetString("str4044", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4045() As String
        Get
            Return ResourceManager.GetString("str4045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4046() As String
        Get
            Return ResourceManager.GetString("str4046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4047() As String
        Get
            Return ResourceManager.GetString("str4047", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4048() As String
        Get
            Return ResourceManager.GetString("str4048", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4049() As String
        Get
            Return ResourceManager.GetString("str4049", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str405() As String
        Get
            Return ResourceManager.GetString("str405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4050() As String
        Get
            Return ResourceManager.GetString("str4050", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4051() As String
        Get
            Return ResourceManager.GetString("str4051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4052() As String
        Get
            Return ResourceManager.GetString("str4052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4053() As String
        Get
            Return ResourceManager.GetString("str4053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4054() As String
        Get
            Return ResourceManager.GetString("str4054", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4055() As String
        Get
            Return ResourceManager.GetString("str4055", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4056() As String
        Get
            Return ResourceManager.GetString("str4056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4057() As String
        Get
            Return ResourceManager.GetString("str4057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4058() As String
        Get
            Return ResourceManager.GetString("str4058", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4059() As String
        Get
            Return ResourceManager.GetString("str4059", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str406() As String
        Get
            Return ResourceManager.GetString("str406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4060() As String
        Get
            Return ResourceManager.GetString("str4060", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4061() As String
        Get
            Return ResourceManager.GetString("str4061", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4062() As String
        Get
            Return ResourceManager.GetString("str4062", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4063() As String
        Get
            Return ResourceManager.GetString("str4063", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4064() As String
        Get
            Return ResourceManager.GetString("str4064", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4065() As String
        Get
            Return ResourceManager.GetString("str4065", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4066() As String
        Get
            Return ResourceManager.GetString("str4066", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4067() As String
        Get
            Return ResourceManager.GetString("str4067", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4068() As String
        Get
            Return ResourceManager.GetString("str4068", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4069() As String
        Get
            Return ResourceManager.GetString("str4069", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str407() As String
        Get
            Return ResourceManager.GetString("str407", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4070() As String
        Get
            Return ResourceManager.GetString("str4070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4071() As String
        Get
            Return ResourceManager.GetString("str4071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4072() As String
        Get
            Return ResourceManager.GetString("str4072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4073() As String
        Get
            Return ResourceManager.GetString("str4073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4074() As String
        Get
            Return ResourceManager.GetString("str4074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4075() As String
        Get
            Return ResourceManager.GetString("str4075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4076() As String
        Get
            Return ResourceManager.GetString("str4076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4077() As String
        Get
            Return ResourceManager.GetString("str4077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4078() As String
        Get
            Return ResourceManager.GetString("str4078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str408() As String
        Get
            Return ResourceManager.GetString("str408", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4081() As String
        Get
            Return ResourceManager.GetString("str4081", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4082() As String
        Get
            Return ResourceManager.GetString("str4082", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4083() As String
        Get
            Return ResourceManager.GetString("str4083", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4084() As String
        Get
            Return ResourceManager.GetString("str4084", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4085() As String
        Get
            Return ResourceManager.GetString("str4085", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4086() As String
        Get
            Return ResourceManager.GetString("str4086", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4087() As String
        Get
            Return ResourceManager.GetString("str4087", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4088() As String
        Get
            Return ResourceManager.GetString("str4088", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4089() As String
        Get
            Return ResourceManager.GetString("str4089", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str409() As String
        Get
            Return ResourceManager.GetString("str409", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4090() As String
        Get
            Return ResourceManager.GetString("str4090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4091() As String
        Get
            Return ResourceManager.GetString("str4091", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4092() As String
        Get
            Return ResourceManager.GetString("str4092", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4093() As String
        Get
            Return ResourceManager.GetString("str4093", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4094() As String
        Get
            Return ResourceManager.GetString("str4094", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4095() As String
        Get
            Return ResourceManager.GetString("str4095", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4096() As String
        Get
            Return ResourceManager.GetString("str4096", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4097() As String
        Get
            Return ResourceManager.GetString("str4097", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4098() As String
        Get
            Return ResourceManager.GetString("str4098", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4099() As String
        Get
            Return ResourceManager.GetString("str4099", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str41() As String
        Get
            Return ResourceManager.GetString("str41", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str410() As String
        Get
            Return ResourceManager.GetString("str410", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4100() As String
        Get
            Return ResourceManager.GetString("str4100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4101() As String
        Get
            Return ResourceManager.GetString("str4101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4102() As String
        Get
            Return ResourceManager.GetString("str4102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4103() As String
        Get
            Return ResourceManager.GetString("str4103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4104() As String
        Get
            Return ResourceManager.GetString("str4104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4105() As String
        Get
            Return ResourceManager.GetString("str4105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4106() As String
        Get
            Return ResourceManager.GetString("str4106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4107() As String
        Get
            Return ResourceManager.GetString("str4107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4108() As String
        Get
            Return ResourceManager.GetString("str4108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4109() As String
        Get
            Return ResourceManager.GetString("str4109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str411() As String
        Get
            Return ResourceManager.GetString("str411", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4110() As String
        Get
            Return ResourceManager.GetString("str4110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4111() As String
        Get
            Return ResourceManager.GetString("str4111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4112() As String
        Get
            Return ResourceManager.GetString("str4112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4113() As String
        Get
            Return ResourceManager.GetString("str4113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4114() As String
        Get
            Return ResourceManager.GetString("str4114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4115() As String
        Get
            Return ResourceManager.GetString("str4115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4116() As String
        Get
            Return ResourceManager.GetString("str4116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4117() As String
        Get
            Return ResourceManager.GetString("str4117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4118() As String
        Get
            Return ResourceManager.GetString("str4118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4119() As String
        Get
            Return ResourceManager.GetString("str4119", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str412() As String
        Get
            Return ResourceManager.GetString("str412", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4120() As String
        Get
            Return ResourceManager.GetString("str4120", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4121() As String
        Get
            Return ResourceManager.GetString("str4121", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4122() As String
        Get
            Return ResourceManager.GetString("str4122", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4123() As String
        Get
            Return ResourceManager.GetString("str4123", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4124() As String
        Get
            Return ResourceManager.GetString("str4124", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4125() As String
        Get
            Return ResourceManager.GetString("str4125", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4126() As String
        Get
            Return ResourceManager.GetString("str4126", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4127() As String
        Get
            Return ResourceManager.GetString("str4127", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4128() As String
        Get
            Return ResourceManager.GetString("str4128", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4129() As String
        Get
            Return ResourceManager.GetString("str4129", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str413() As String
        Get
            Return ResourceManager.GetString("str413", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4130() As String
        Get
            Return ResourceManager.GetString("str4130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4131() As String
        Get
            Return ResourceManager.GetString("str4131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4132() As String
        Get
            Return ResourceManager.GetString("str4132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4133() As String
        Get
            Return ResourceManager.GetString("str4133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4134() As String
        Get
            Return ResourceManager.GetString("str4134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4135() As String
        Get
            Return ResourceManager.GetString("str4135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4136() As String
        Get
            Return ResourceManager.GetString("str4136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4137() As String
        Get
            Return ResourceManager.GetString("str4137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4138() As String
        Get
            Return ResourceManager.GetString("str4138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4139() As String
        Get
            Return ResourceManager.GetString("str4139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str414() As String
        Get
            Return ResourceManager.GetString("str414", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4140() As String
        Get
            Return ResourceManager.GetString("str4140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4141() As String
        Get
            Return ResourceManager.GetString("str4141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4142() As String
        Get
            Return ResourceManager.GetString("str4142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str415() As String
        Get
            Return ResourceManager.GetString("str415", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str416() As String
        Get
            Return ResourceManager.GetString("str416", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4162() As String
        Get
            Return ResourceManager.GetString("str4162", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4163() As String
        Get
            Return ResourceManager.GetString("str4163", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4164() As String
        Get
            Return ResourceManager.GetString("str4164", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str417() As String
        Get
            Return ResourceManager.GetString("str417", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str418() As String
        Get
            Return ResourceManager.GetString("str418", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str419() As String
        Get
            Return ResourceManager.GetString("str419", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str42() As String
        Get
            Return ResourceManager.GetString("str42", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str420() As String
        Get
            Return ResourceManager.GetString("str420", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4200() As String
        Get
            Return ResourceManager.GetString("str4200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4201() As String
        Get
            Return ResourceManager.GetString("str4201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4202() As String
        Get
            Return ResourceManager.GetString("str4202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4203() As String
        Get
            Return ResourceManager.GetString("str4203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4204() As String
        Get
            Return ResourceManager.GetString("str4204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4205() As String
        Get
            Return ResourceManager.GetString("str4205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4206() As String
        Get
            Return ResourceManager.GetString("str4206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4207() As String
        Get
            Return ResourceManager.GetString("str4207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4208() As String
        Get
            Return ResourceManager.GetString("str4208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4209() As String
        Get
            Return ResourceManager.GetString("str4209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str421() As String
        Get
            Return ResourceManager.GetString("str421", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4210() As String
        Get
            Return ResourceManager.GetString("str4210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4211() As String
        Get
            Return ResourceManager.GetString("str4211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4212() As String
        Get
            Return ResourceManager.GetString("str4212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4213() As String
        Get
            Return ResourceManager.GetString("str4213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4214() As String
        Get
            Return ResourceManager.GetString("str4214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4215() As String
        Get
            Return ResourceManager.GetString("str4215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4216() As String
        Get
            Return ResourceManager.GetString("str4216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4217() As String
        Get
            Return ResourceManager.GetString("str4217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4218() As String
        Get
            Return ResourceManager.GetString("str4218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4219() As String
        Get
            Return ResourceManager.GetString("str4219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str422() As String
        Get
            Return ResourceManager.GetString("str422", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4220() As String
        Get
            Return ResourceManager.GetString("str4220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4221() As String
        Get
            Return ResourceManager.GetString("str4221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4222() As String
        Get
            Return ResourceManager.GetString("str4222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4223() As String
        Get
            Return ResourceManager.GetString("str4223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4224() As String
        Get
            Return ResourceManager.GetString("str4224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4225() As String
        Get
            Return ResourceManager.GetString("str4225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4226() As String
        Get
            Return ResourceManager.GetString("str4226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4227() As String
        Get
            Return ResourceManager.GetString("str4227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str423() As String
        Get
            Return ResourceManager.GetString("str423", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4230() As String
        Get
            Return ResourceManager.GetString("str4230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4231() As String
        Get
            Return ResourceManager.GetString("str4231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4232() As String
        Get
            Return ResourceManager.GetString("str4232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4233() As String
        Get
            Return ResourceManager.GetString("str4233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4234() As String
        Get
            Return ResourceManager.GetString("str4234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str424() As String
        Get
            Return ResourceManager.GetString("str424", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4240() As String
        Get
            Return ResourceManager.GetString("str4240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4241() As String
        Get
            Return ResourceManager.GetString("str4241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4242() As String
        Get
            Return ResourceManager.GetString("str4242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4243() As String
        Get
            Return ResourceManager.GetString("str4243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4244() As String
        Get
            Return ResourceManager.GetString("str4244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4245() As String
        Get
            Return ResourceManager.GetString("str4245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4246() As String
        Get
            Return ResourceManager.GetString("str4246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4247() As String
        Get
            Return ResourceManager.GetString("str4247", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4248() As String
        Get
            Return ResourceManager.GetString("str4248", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4249() As String
        Get
            Return ResourceManager.GetString("str4249", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str425() As String
        Get
            Return ResourceManager.GetString("str425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4250() As String
        Get
            Return ResourceManager.GetString("str4250", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4251() As String
        Get
            Return ResourceManager.GetString("str4251", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4252() As String
        Get
            Return ResourceManager.GetString("str4252", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4253() As String
        Get
            Return ResourceManager.GetString("str4253", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4254() As String
        Get
            Return ResourceManager.GetString("str4254", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4255() As String
        Get
            Return ResourceManager.GetString("str4255", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4256() As String
        Get
            Return ResourceManager.GetString("str4256", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4257() As String
        Get
            Return ResourceManager.GetString("str4257", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4258() As String
        Get
            Return ResourceManager.GetString("str4258", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4259() As String
        Get
            Return ResourceManager.GetString("str4259", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str426() As String
        Get
            Return ResourceManager.GetString("str426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4260() As String
        Get
            Return ResourceManager.GetString("str4260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4261() As String
        Get
            Return ResourceManager.GetString("str4261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4262() As String
        Get
            Return ResourceManager.GetString("str4262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4263() As String
        Get
            Return ResourceManager.GetString("str4263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4264() As String
        Get
            Return ResourceManager.GetString("str4264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4265() As String
        Get
            Return ResourceManager.GetString("str4265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4266() As String
        Get
            Return ResourceManager.GetString("str4266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4267() As String
        Get
            Return ResourceManager.GetString("str4267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4268() As String
        Get
            Return ResourceManager.GetString("str4268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4269() As String
        Get
            Return ResourceManager.GetString("str4269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str427() As String
        Get
            Return ResourceManager.GetString("str427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4270() As String
        Get
            Return ResourceManager.GetString("str4270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4271() As String
        Get
            Return ResourceManager.GetString("str4271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4272() As String
        Get
            Return ResourceManager.GetString("str4272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4273() As String
        Get
            Return ResourceManager.GetString("str4273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4274() As String
        Get
            Return ResourceManager.GetString("str4274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4275() As String
        Get
            Return ResourceManager.GetString("str4275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4276() As String
        Get
            Return ResourceManager.GetString("str4276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4277() As String
        Get
            Return ResourceManager.GetString("str4277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4278() As String
        Get
            Return ResourceManager.GetString("str4278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str428() As String
        Get
            Return ResourceManager.GetString("str428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str429() As String
        Get
            Return ResourceManager.GetString("str429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4290() As String
        Get
            Return ResourceManager.GetString("str4290", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4291() As String
        Get
            Return ResourceManager.GetString("str4291", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4292() As String
        Get
            Return ResourceManager.GetString("str4292", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4293() As String
        Get
            Return ResourceManager.GetString("str4293", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4294() As String
        Get
            Return ResourceManager.GetString("str4294", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4295() As String
        Get
            Return ResourceManager.GetString("str4295", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4296() As String
        Get
            Return ResourceManager.GetString("str4296", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4297() As String
        Get
            Return ResourceManager.GetString("str4297", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4298() As String
        Get
            Return ResourceManager.GetString("str4298", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4299() As String
        Get
            Return ResourceManager.GetString("str4299", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str43() As String
        Get
            Return ResourceManager.GetString("str43", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str430() As String
        Get
            Return ResourceManager.GetString("str430", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4300() As String
        Get
            Return ResourceManager.GetString("str4300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4301() As String
        Get
            Return ResourceManager.GetString("str4301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4302() As String
        Get
            Return ResourceManager.GetString("str4302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4303() As String
        Get
            Return ResourceManager.GetString("str4303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4304() As String
        Get
            Return ResourceManager.GetString("str4304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4305() As String
        Get
            Return ResourceManager.GetString("str4305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4306() As String
        Get
            Return ResourceManager.GetString("str4306", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4307() As String
        Get
            Return ResourceManager.GetString("str4307", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4308() As String
        Get
            Return ResourceManager.GetString("str4308", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4309() As String
        Get
            Return ResourceManager.GetString("str4309", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str431() As String
        Get
            Return ResourceManager.GetString("str431", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4310() As String
        Get
            Return ResourceManager.GetString("str4310", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4311() As String
        Get
            Return ResourceManager.GetString("str4311", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4312() As String
        Get
            Return ResourceManager.GetString("str4312", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4313() As String
        Get
            Return ResourceManager.GetString("str4313", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4314() As String
        Get
            Return ResourceManager.GetString("str4314", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4315() As String
        Get
            Return ResourceManager.GetString("str4315", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4316() As String
        Get
            Return ResourceManager.GetString("str4316", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4317() As String
        Get
            Return ResourceManager.GetString("str4317", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str432() As String
        Get
            Return ResourceManager.GetString("str432", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str433() As String
        Get
            Return ResourceManager.GetString("str433", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4330() As String
        Get
            Return ResourceManager.GetString("str4330", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4331() As String
        Get
            Return ResourceManager.GetString("str4331", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4332() As String
        Get
            Return ResourceManager.GetString("str4332", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4333() As String
        Get
            Return ResourceManager.GetString("str4333", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4334() As String
        Get
            Return ResourceManager.GetString("str4334", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4335() As String
        Get
            Return ResourceManager.GetString("str4335", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4336() As String
        Get
            Return ResourceManager.GetString("str4336", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4337() As String
        Get
            Return ResourceManager.GetString("str4337", resourceCulture)
        End Get
    End Property
End Class
