Partial Public Class ProjectResources

    Public Shared ReadOnly Property str3624() As String
        Get
            Return ResourceManager.GetString("str3624", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3625() As String
        Get
            Return ResourceManager.GetString("str3625", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3626() As String
        Get
            Return ResourceManager.GetString("str3626", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3627() As String
        Get
            Return ResourceManager.GetString("str3627", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3628() As String
        Get
            Return ResourceManager.GetString("str3628", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3629() As String
        Get
            Return ResourceManager.GetString("str3629", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str363() As String
        Get
            Return ResourceManager.GetString("str363", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3630() As String
        Get
            Return ResourceManager.GetString("str3630", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str364() As String
        Get
            Return ResourceManager.GetString("str364", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3645() As String
        Get
            Return ResourceManager.GetString("str3645", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3646() As String
        Get
            Return ResourceManager.GetString("str3646", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str365() As String
        Get
            Return ResourceManager.GetString("str365", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3650() As String
        Get
            Return ResourceManager.GetString("str3650", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3651() As String
        Get
            Return ResourceManager.GetString("str3651", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3652() As String
        Get
            Return ResourceManager.GetString("str3652", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3653() As String
        Get
            Return ResourceManager.GetString("str3653", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3654() As String
        Get
            Return ResourceManager.GetString("str3654", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3655() As String
        Get
            Return ResourceManager.GetString("str3655", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3656() As String
        Get
            Return ResourceManager.GetString("str3656", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3657() As String
        Get
            Return ResourceManager.GetString("str3657", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3658() As String
        Get
            Return ResourceManager.GetString("str3658", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3659() As String
        Get
            Return ResourceManager.GetString("str3659", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str366() As String
        Get
            Return ResourceManager.GetString("str366", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3660() As String
        Get
            Return ResourceManager.GetString("str3660", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3661() As String
        Get
            Return ResourceManager.GetString("str3661", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3662() As String
        Get
            Return ResourceManager.GetString("str3662", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3663() As String
        Get
            Return ResourceManager.GetString("str3663", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3664() As String
        Get
            Return ResourceManager.GetString("str3664", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3665() As String
        Get
            Return ResourceManager.GetString("str3665", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str367() As String
        Get
            Return ResourceManager.GetString("str367", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str368() As String
        Get
            Return ResourceManager.GetString("str368", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str369() As String
        Get
            Return ResourceManager.GetString("str369", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str37() As String
        Get
            Return ResourceManager.GetString("str37", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str370() As String
        Get
            Return ResourceManager.GetString("str370", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3700() As String
        Get
            Return ResourceManager.GetString("str3700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3701() As String
        Get
            Return ResourceManager.GetString("str3701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3702() As String
        Get
            Return ResourceManager.GetString("str3702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3703() As String
        Get
            Return ResourceManager.GetString("str3703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3704() As String
        Get
            Return ResourceManager.GetString("str3704", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3705() As String
        Get
            Return ResourceManager.GetString("str3705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3706() As String
        Get
            Return ResourceManager.GetString("str3706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3707() As String
        Get
            Return ResourceManager.GetString("str3707", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3708() As String
        Get
            Return ResourceManager.GetString("str3708", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3709() As String
        Get
            Return ResourceManager.GetString("str3709", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str371() As String
        Get
            Return ResourceManager.GetString("str371", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3710() As String
        Get
            Return ResourceManager.GetString("str3710", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3711() As String
        Get
            Return ResourceManager.GetString("str3711", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3712() As String
        Get
            Return ResourceManager.GetString("str3712", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3713() As String
        Get
            Return ResourceManager.GetString("str3713", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3714() As String
        Get
            Return ResourceManager.GetString("str3714", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3715() As String
        Get
            Return ResourceManager.GetString("str3715", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3716() As String
        Get
            Return ResourceManager.GetString("str3716", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3717() As String
        Get
            Return ResourceManager.GetString("str3717", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3718() As String
        Get
            Return ResourceManager.GetString("str3718", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3719() As String
        Get
            Return ResourceManager.GetString("str3719", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str372() As String
        Get
            Return ResourceManager.GetString("str372", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3720() As String
        Get
            Return ResourceManager.GetString("str3720", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3721() As String
        Get
            Return ResourceManager.GetString("str3721", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3722() As String
        Get
            Return ResourceManager.GetString("str3722", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3723() As String
        Get
            Return ResourceManager.GetString("str3723", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3724() As String
        Get
            Return ResourceManager.GetString("str3724", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3725() As String
        Get
            Return ResourceManager.GetString("str3725", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3726() As String
        Get
            Return ResourceManager.GetString("str3726", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3727() As String
        Get
            Return ResourceManager.GetString("str3727", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3728() As String
        Get
            Return ResourceManager.GetString("str3728", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3729() As String
        Get
            Return ResourceManager.GetString("str3729", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str373() As String
        Get
            Return ResourceManager.GetString("str373", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3730() As String
        Get
            Return ResourceManager.GetString("str3730", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3731() As String
        Get
            Return ResourceManager.GetString("str3731", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3732() As String
        Get
            Return ResourceManager.GetString("str3732", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3733() As String
        Get
            Return ResourceManager.GetString("str3733", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3734() As String
        Get
            Return ResourceManager.GetString("str3734", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3735() As String
        Get
            Return ResourceManager.GetString("str3735", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3736() As String
        Get
            Return ResourceManager.GetString("str3736", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3737() As String
        Get
            Return ResourceManager.GetString("str3737", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3738() As String
        Get
            Return ResourceManager.GetString("str3738", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3739() As String
        Get
            Return ResourceManager.GetString("str3739", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str374() As String
        Get
            Return ResourceManager.GetString("str374", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3740() As String
        Get
            Return ResourceManager.GetString("str3740", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3741() As String
        Get
            Return ResourceManager.GetString("str3741", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str375() As String
        Get
            Return ResourceManager.GetString("str375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str376() As String
        Get
            Return ResourceManager.GetString("str376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str377() As String
        Get
            Return ResourceManager.GetString("str377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3770() As String
        Get
            Return ResourceManager.GetString("str3770", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3771() As String
        Get
            Return ResourceManager.GetString("str3771", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3772() As String
        Get
            Return ResourceManager.GetString("str3772", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3773() As String
        Get
            Return ResourceManager.GetString("str3773", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3774() As String
        Get
            Return ResourceManager.GetString("str3774", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str378() As String
        Get
            Return ResourceManager.GetString("str378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3780() As String
        Get
            Return ResourceManager.GetString("str3780", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3781() As String
        Get
            Return ResourceManager.GetString("str3781", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3782() As String
        Get
            Return ResourceManager.GetString("str3782", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3783() As String
        Get
            Return ResourceManager.GetString("str3783", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str379() As String
        Get
            Return ResourceManager.GetString("str379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3790() As String
        Get
            Return ResourceManager.GetString("str3790", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3791() As String
        Get
            Return ResourceManager.GetString("str3791", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3792() As String
        Get
            Return ResourceManager.GetString("str3792", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3793() As String
        Get
            Return ResourceManager.GetString("str3793", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3794() As String
        Get
            Return ResourceManager.GetString("str3794", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3795() As String
        Get
            Return ResourceManager.GetString("str3795", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3796() As String
        Get
            Return ResourceManager.GetString("str3796", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3797() As String
        Get
            Return ResourceManager.GetString("str3797", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str38() As String
        Get
            Return ResourceManager.GetString("str38", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str380() As String
        Get
            Return ResourceManager.GetString("str380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3804() As String
        Get
            Return ResourceManager.GetString("str3804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3805() As String
        Get
            Return ResourceManager.GetString("str3805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3806() As String
        Get
            Return ResourceManager.GetString("str3806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3807() As String
        Get
            Return ResourceManager.GetString("str3807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3808() As String
        Get
            Return ResourceManager.GetString("str3808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str381() As String
        Get
            Return ResourceManager.GetString("str381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3810() As String
        Get
            Return ResourceManager.GetString("str3810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3811() As String
        Get
            Return ResourceManager.GetString("str3811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3812() As String
        Get
            Return ResourceManager.GetString("str3812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3813() As String
        Get
            Return ResourceManager.GetString("str3813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3814() As String
        Get
            Return ResourceManager.GetString("str3814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3815() As String
        Get
            Return ResourceManager.GetString("str3815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3816() As String
        Get
            Return ResourceManager.GetString("str3816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3817() As String
        Get
            Return ResourceManager.GetString("str3817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3818() As String
        Get
            Return ResourceManager.GetString("str3818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3819() As String
        Get
            Return ResourceManager.GetString("str3819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str382() As String
        Get
            Return ResourceManager.GetString("str382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3820() As String
        Get
            Return ResourceManager.GetString("str3820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3821() As String
        Get
            Return ResourceManager.GetString("str3821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3822() As String
        Get
            Return ResourceManager.GetString("str3822", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3823() As String
        Get
            Return ResourceManager.GetString("str3823", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3824() As String
        Get
            Return ResourceManager.GetString("str3824", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3825() As String
        Get
            Return ResourceManager.GetString("str3825", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3826() As String
        Get
            Return ResourceManager.GetString("str3826", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3827() As String
        Get
            Return ResourceManager.GetString("str3827", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3828() As String
        Get
            Return ResourceManager.GetString("str3828", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3829() As String
        Get
            Return ResourceManager.GetString("str3829", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str383() As String
        Get
            Return ResourceManager.GetString("str383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3830() As String
        Get
            Return ResourceManager.GetString("str3830", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str384() As String
        Get
            Return ResourceManager.GetString("str384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3840() As String
        Get
            Return ResourceManager.GetString("str3840", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3841() As String
        Get
            Return ResourceManager.GetString("str3841", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3842() As String
        Get
            Return ResourceManager.GetString("str3842", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3843() As String
        Get
            Return ResourceManager.GetString("str3843", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3844() As String
        Get
            Return ResourceManager.GetString("str3844", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3845() As String
        Get
            Return ResourceManager.GetString("str3845", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3846() As String
        Get
            Return ResourceManager.GetString("str3846", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3847() As String
        Get
            Return ResourceManager.GetString("str3847", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3848() As String
        Get
            Return ResourceManager.GetString("str3848", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3849() As String
        Get
            Return ResourceManager.GetString("str3849", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str385() As String
        Get
            Return ResourceManager.GetString("str385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3850() As String
        Get
            Return ResourceManager.GetString("str3850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3851() As String
        Get
            Return ResourceManager.GetString("str3851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3852() As String
        Get
            Return ResourceManager.GetString("str3852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3853() As String
        Get
            Return ResourceManager.GetString("str3853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3854() As String
        Get
            Return ResourceManager.GetString("str3854", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3855() As String
        Get
            Return ResourceManager.GetString("str3855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3856() As String
        Get
            Return ResourceManager.GetString("str3856", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3857() As String
        Get
            Return ResourceManager.GetString("str3857", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3858() As String
        Get
            Return ResourceManager.GetString("str3858", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3859() As String
        Get
            Return ResourceManager.GetString("str3859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str386() As String
        Get
            Return ResourceManager.GetString("str386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3860() As String
        Get
            Return ResourceManager.GetString("str3860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3861() As String
        Get
            Return ResourceManager.GetString("str3861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3862() As String
        Get
            Return ResourceManager.GetString("str3862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str387() As String
        Get
            Return ResourceManager.GetString("str387", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3870() As String
        Get
            Return ResourceManager.GetString("str3870", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3871() As String
        Get
            Return ResourceManager.GetString("str3871", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3872() As String
        Get
            Return ResourceManager.GetString("str3872", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3873() As String
        Get
            Return ResourceManager.GetString("str3873", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3874() As String
        Get
            Return ResourceManager.GetString("str3874", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3875() As String
        Get
            Return ResourceManager.GetString("str3875", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3876() As String
        Get
            Return ResourceManager.GetString("str3876", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3877() As String
        Get
            Return ResourceManager.GetString("str3877", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3878() As String
        Get
            Return ResourceManager.GetString("str3878", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3879() As String
        Get
            Return ResourceManager.GetString("str3879", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str388() As String
        Get
            Return ResourceManager.GetString("str388", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3880() As String
        Get
            Return ResourceManager.GetString("str3880", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3881() As String
        Get
            Return ResourceManager.GetString("str3881", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3882() As String
        Get
            Return ResourceManager.GetString("str3882", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3883() As String
        Get
            Return ResourceManager.GetString("str3883", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3884() As String
        Get
            Return ResourceManager.GetString("str3884", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3885() As String
        Get
            Return ResourceManager.GetString("str3885", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3886() As String
        Get
            Return ResourceManager.GetString("str3886", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3887() As String
        Get
            Return ResourceManager.GetString("str3887", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3888() As String
        Get
            Return ResourceManager.GetString("str3888", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3889() As String
        Get
            Return ResourceManager.GetString("str3889", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str389() As String
        Get
            Return ResourceManager.GetString("str389", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3890() As String
        Get
            Return ResourceManager.GetString("str3890", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3891() As String
        Get
            Return ResourceManager.GetString("str3891", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3892() As String
        Get
            Return ResourceManager.GetString("str3892", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3893() As String
        Get
            Return ResourceManager.GetString("str3893", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3894() As String
        Get
            Return ResourceManager.GetString("str3894", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3895() As String
        Get
            Return ResourceManager.GetString("str3895", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3896() As String
        Get
            Return ResourceManager.GetString("str3896", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3897() As String
        Get
            Return ResourceManager.GetString("str3897", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str39() As String
        Get
            Return ResourceManager.GetString("str39", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str390() As String
        Get
            Return ResourceManager.GetString("str390", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3900() As String
        Get
            Return ResourceManager.GetString("str3900", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3901() As String
        Get
            Return ResourceManager.GetString("str3901", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3902() As String
        Get
            Return ResourceManager.GetString("str3902", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3903() As String
        Get
            Return ResourceManager.GetString("str3903", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3904() As String
        Get
            Return ResourceManager.GetString("str3904", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3905() As String
        Get
            Return ResourceManager.GetString("str3905", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str391() As String
        Get
            Return ResourceManager.GetString("str391", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3910() As String
        Get
            Return ResourceManager.GetString("str3910", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3911() As String
        Get
            Return ResourceManager.GetString("str3911", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3912() As String
        Get
            Return ResourceManager.GetString("str3912", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3913() As String
        Get
            Return ResourceManager.GetString("str3913", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3914() As String
        Get
            Return ResourceManager.GetString("str3914", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3915() As String
        Get
            Return ResourceManager.GetString("str3915", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3916() As String
        Get
            Return ResourceManager.GetString("str3916", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3917() As String
        Get
            Return ResourceManager.GetString("str3917", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3918() As String
        Get
            Return ResourceManager.GetString("str3918", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3919() As String
        Get
            Return ResourceManager.GetString("str3919", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str392() As String
        Get
            Return ResourceManager.GetString("str392", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3920() As String
        Get
            Return ResourceManager.GetString("str3920", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3921() As String
        Get
            Return ResourceManager.GetString("str3921", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3922() As String
        Get
            Return ResourceManager.GetString("str3922", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3923() As String
        Get
            Return ResourceManager.GetString("str3923", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3924() As String
        Get
            Return ResourceManager.GetString("str3924", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3925() As String
        Get
            Return ResourceManager.GetString("str3925", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3926() As String
        Get
            Return ResourceManager.GetString("str3926", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3927() As String
        Get
            Return ResourceManager.GetString("str3927", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3928() As String
        Get
            Return ResourceManager.GetString("str3928", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3929() As String
        Get
            Return ResourceManager.GetString("str3929", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str393() As String
        Get
            Return ResourceManager.GetString("str393", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3930() As String
        Get
            Return ResourceManager.GetString("str3930", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3931() As String
        Get
            Return ResourceManager.GetString("str3931", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3932() As String
        Get
            Return ResourceManager.GetString("str3932", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3933() As String
        Get
            Return ResourceManager.GetString("str3933", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3934() As String
        Get
            Return ResourceManager.GetString("str3934", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3935() As String
        Get
            Return ResourceManager.GetString("str3935", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3936() As String
        Get
            Return ResourceManager.GetString("str3936", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3937() As String
        Get
            Return ResourceManager.GetString("str3937", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3938() As String
        Get
            Return ResourceManager.GetString("str3938", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3939() As String
        Get
            Return ResourceManager.GetString("str3939", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str394() As String
        Get
            Return ResourceManager.GetString("str394", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3940() As String
        Get
            Return ResourceManager.GetString("str3940", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3941() As String
        Get
            Return ResourceManager.GetString("str3941", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3942() As String
        Get
            Return ResourceManager.GetString("str3942", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3943() As String
        Get
            Return ResourceManager.GetString("str3943", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3944() As String
        Get
            Return ResourceManager.GetString("str3944", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3945() As String
        Get
            Return ResourceManager.GetString("str3945", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3946() As String
        Get
            Return ResourceManager.GetString("str3946", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3947() As String
        Get
            Return ResourceManager.GetString("str3947", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3948() As String
        Get
            Return ResourceManager.GetString("str3948", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3949() As String
        Get
            Return ResourceManager.GetString("str3949", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str395() As String
        Get
            Return ResourceManager.GetString("str395", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3950() As String
        Get
            Return ResourceManager.GetString("str3950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3951() As String
        Get
            Return ResourceManager.GetString("str3951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3952() As String
        Get
            Return ResourceManager.GetString("str3952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3953() As String
        Get
            Return ResourceManager.GetString("str3953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3954() As String
        Get
            Return ResourceManager.GetString("str3954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3955() As String
        Get
            Return ResourceManager.GetString("str3955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3956() As String
        Get
            Return ResourceManager.GetString("str3956", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3957() As String
        Get
            Return ResourceManager.GetString("str3957", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3958() As String
        Get
            Return ResourceManager.GetString("str3958", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3959() As String
        Get
            Return ResourceManager.GetString("str3959", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str396() As String
        Get
            Return ResourceManager.GetString("str396", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3960() As String
        Get
            Return ResourceManager.GetString("str3960", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3961() As String
        Get
            Return ResourceManager.GetString("str3961", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3962() As String
        Get
            Return ResourceManager.GetString("str3962", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3963() As String
        Get
            Return ResourceManager.GetString("str3963", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3964() As String
        Get
            Return ResourceManager.GetString("str3964", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3965() As String
        Get
            Return ResourceManager.GetString("str3965", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3966() As String
        Get
            Return ResourceManager.GetString("str3966", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3967() As String
        Get
            Return ResourceManager.GetString("str3967", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3968() As String
        Get
            Return ResourceManager.GetString("str3968", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3969() As String
        Get
            Return ResourceManager.GetString("str3969", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str397() As String
        Get
            Return ResourceManager.GetString("str397", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3970() As String
        Get
            Return ResourceManager.GetString("str3970", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3971() As String
        Get
            Return ResourceManager.GetString("str3971", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3972() As String
        Get
            Return ResourceManager.GetString("str3972", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3973() As String
        Get
            Return ResourceManager.GetString("str3973", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3974() As String
        Get
            Return ResourceManager.GetString("str3974", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3975() As String
        Get
            Return ResourceManager.GetString("str3975", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3976() As String
        Get
            Return ResourceManager.GetString("str3976", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3977() As String
        Get
            Return ResourceManager.GetString("str3977", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3978() As String
        Get
            Return ResourceManager.GetString("str3978", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3979() As String
        Get
            Return ResourceManager.GetString("str3979", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str398() As String
        Get
            Return ResourceManager.GetString("str398", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3980() As String
        Get
            Return ResourceManager.GetString("str3980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3981() As String
        Get
            Return ResourceManager.GetString("str3981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3982() As String
        Get
            Return ResourceManager.GetString("str3982", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3983() As String
        Get
            Return ResourceManager.GetString("str3983", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3984() As String
        Get
            Return ResourceManager.GetString("str3984", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3985() As String
        Get
            Return ResourceManager.GetString("str3985", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3986() As String
        Get
            Return ResourceManager.GetString("str3986", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3987() As String
        Get
            Return ResourceManager.GetString("str3987", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3988() As String
        Get
            Return ResourceManager.GetString("str3988", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3989() As String
        Get
            Return ResourceManager.GetString("str3989", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str399() As String
        Get
            Return ResourceManager.GetString("str399", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3990() As String
        Get
            Return ResourceManager.GetString("str3990", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3991() As String
        Get
            Return ResourceManager.GetString("str3991", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3992() As String
        Get
            Return ResourceManager.GetString("str3992", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3993() As String
        Get
            Return ResourceManager.GetString("str3993", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3994() As String
        Get
            Return ResourceManager.GetString("str3994", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3995() As String
        Get
            Return ResourceManager.GetString("str3995", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str3996() As String
        Get
            Return ResourceManager.GetString("str3996", resourceCulture)
        End Get
    End Property

End Class
