Option Strict On
Option Explicit On

Imports OPUS.Original
Namespace Global.OPUS.Original

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Public Class ProjectResources

        Public Shared ReadOnly Property str3213() As String
            Get
                Return ResourceManager.GetString("str3213", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3214() As String
            Get
                Return ResourceManager.GetString("str3214", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3215() As String
            Get
                Return ResourceManager.GetString("str3215", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3216() As String
            Get
                Return ResourceManager.GetString("str3216", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3217() As String
            Get
                Return ResourceManager.GetString("str3217", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3218() As String
            Get
                Return ResourceManager.GetString("str3218", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3219() As String
            Get
                Return ResourceManager.GetString("str3219", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str322() As String
            Get
                Return ResourceManager.GetString("str322", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3220() As String
            Get
                Return ResourceManager.GetString("str3220", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3221() As String
            Get
                Return ResourceManager.GetString("str3221", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3222() As String
            Get
                Return ResourceManager.GetString("str3222", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3223() As String
            Get
                Return ResourceManager.GetString("str3223", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3224() As String
            Get
                Return ResourceManager.GetString("str3224", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3225() As String
            Get
                Return ResourceManager.GetString("str3225", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3226() As String
            Get
                Return ResourceManager.GetString("str3226", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3227() As String
            Get
                Return ResourceManager.GetString("str3227", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3228() As String
            Get
                Return ResourceManager.GetString("str3228", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3229() As String
            Get
                Return ResourceManager.GetString("str3229", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str323() As String
            Get
                Return ResourceManager.GetString("str323", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3230() As String
            Get
                Return ResourceManager.GetString("str3230", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3231() As String
            Get
                Return ResourceManager.GetString("str3231", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3232() As String
            Get
                Return ResourceManager.GetString("str3232", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3233() As String
            Get
                Return ResourceManager.GetString("str3233", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3234() As String
            Get
                Return ResourceManager.GetString("str3234", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3235() As String
            Get
                Return ResourceManager.GetString("str3235", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3236() As String
            Get
                Return ResourceManager.GetString("str3236", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3237() As String
            Get
                Return ResourceManager.GetString("str3237", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3238() As String
            Get
                Return ResourceManager.GetString("str3238", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3239() As String
            Get
                Return ResourceManager.GetString("str3239", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str324() As String
            Get
                Return ResourceManager.GetString("str324", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3240() As String
            Get
                Return ResourceManager.GetString("str3240", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3241() As String
            Get
                Return ResourceManager.GetString("str3241", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3242() As String
            Get
                Return ResourceManager.GetString("str3242", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3243() As String
            Get
                Return ResourceManager.GetString("str3243", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3244() As String
            Get
                Return ResourceManager.GetString("str3244", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3245() As String
            Get
                Return ResourceManager.GetString("str3245", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3246() As String
            Get
                Return ResourceManager.GetString("str3246", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3247() As String
            Get
                Return ResourceManager.GetString("str3247", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3249() As String
            Get
                Return ResourceManager.GetString("str3249", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str325() As String
            Get
                Return ResourceManager.GetString("str325", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3250() As String
            Get
                Return ResourceManager.GetString("str3250", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3251() As String
            Get
                Return ResourceManager.GetString("str3251", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3252() As String
            Get
                Return ResourceManager.GetString("str3252", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3253() As String
            Get
                Return ResourceManager.GetString("str3253", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3254() As String
            Get
                Return ResourceManager.GetString("str3254", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3255() As String
            Get
                Return ResourceManager.GetString("str3255", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3256() As String
            Get
                Return ResourceManager.GetString("str3256", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3257() As String
            Get
                Return ResourceManager.GetString("str3257", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3258() As String
            Get
                Return ResourceManager.GetString("str3258", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3259() As String
            Get
                Return ResourceManager.GetString("str3259", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str326() As String
            Get
                Return ResourceManager.GetString("str326", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3260() As String
            Get
                Return ResourceManager.GetString("str3260", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3261() As String
            Get
                Return ResourceManager.GetString("str3261", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3262() As String
            Get
                Return ResourceManager.GetString("str3262", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3263() As String
            Get
                Return ResourceManager.GetString("str3263", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3264() As String
            Get
                Return ResourceManager.GetString("str3264", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3265() As String
            Get
                Return ResourceManager.GetString("str3265", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3266() As String
            Get
                Return ResourceManager.GetString("str3266", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3267() As String
            Get
                Return ResourceManager.GetString("str3267", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3268() As String
            Get
                Return ResourceManager.GetString("str3268", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3269() As String
            Get
                Return ResourceManager.GetString("str3269", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str327() As String
            Get
                Return ResourceManager.GetString("str327", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3270() As String
            Get
                Return ResourceManager.GetString("str3270", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3271() As String
            Get
                Return ResourceManager.GetString("str3271", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3272() As String
            Get
                Return ResourceManager.GetString("str3272", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str328() As String
            Get
                Return ResourceManager.GetString("str328", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str329() As String
            Get
                Return ResourceManager.GetString("str329", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str33() As String
            Get
                Return ResourceManager.GetString("str33", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str330() As String
            Get
                Return ResourceManager.GetString("str330", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3300() As String
            Get
                Return ResourceManager.GetString("str3300", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3301() As String
            Get
                Return ResourceManager.GetString("str3301", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3302() As String
            Get
                Return ResourceManager.GetString("str3302", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3303() As String
            Get
                Return ResourceManager.GetString("str3303", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3304() As String
            Get
                Return ResourceManager.GetString("str3304", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3305() As String
            Get
                Return ResourceManager.GetString("str3305", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3306() As String
            Get
                Return ResourceManager.GetString("str3306", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3307() As String
            Get
                Return ResourceManager.GetString("str3307", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3308() As String
            Get
                Return ResourceManager.GetString("str3308", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3309() As String
            Get
                Return ResourceManager.GetString("str3309", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str331() As String
            Get
                Return ResourceManager.GetString("str331", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3310() As String
            Get
                Return ResourceManager.GetString("str3310", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3311() As String
            Get
                Return ResourceManager.GetString("str3311", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3312() As String
            Get
                Return ResourceManager.GetString("str3312", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3313() As String
            Get
                Return ResourceManager.GetString("str3313", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3314() As String
            Get
                Return ResourceManager.GetString("str3314", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3315() As String
            Get
                Return ResourceManager.GetString("str3315", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3316() As String
            Get
                Return ResourceManager.GetString("str3316", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3317() As String
            Get
                Return ResourceManager.GetString("str3317", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3318() As String
            Get
                Return ResourceManager.GetString("str3318", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3319() As String
            Get
                Return ResourceManager.GetString("str3319", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str332() As String
            Get
                Return ResourceManager.GetString("str332", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3320() As String
            Get
                Return ResourceManager.GetString("str3320", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3321() As String
            Get
                Return ResourceManager.GetString("str3321", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3322() As String
            Get
                Return ResourceManager.GetString("str3322", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3323() As String
            Get
                Return ResourceManager.GetString("str3323", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3324() As String
            Get
                Return ResourceManager.GetString("str3324", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3325() As String
            Get
                Return ResourceManager.GetString("str3325", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3326() As String
            Get
                Return ResourceManager.GetString("str3326", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3327() As String
            Get
                Return ResourceManager.GetString("str3327", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3328() As String
            Get
                Return ResourceManager.GetString("str3328", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3329() As String
            Get
                Return ResourceManager.GetString("str3329", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str333() As String
            Get
                Return ResourceManager.GetString("str333", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3330() As String
            Get
                Return ResourceManager.GetString("str3330", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3331() As String
            Get
                Return ResourceManager.GetString("str3331", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3332() As String
            Get
                Return ResourceManager.GetString("str3332", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3333() As String
            Get
                Return ResourceManager.GetString("str3333", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3334() As String
            Get
                Return ResourceManager.GetString("str3334", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3335() As String
            Get
                Return ResourceManager.GetString("str3335", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3336() As String
            Get
                Return ResourceManager.GetString("str3336", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3337() As String
            Get
                Return ResourceManager.GetString("str3337", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3338() As String
            Get
                Return ResourceManager.GetString("str3338", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3339() As String
            Get
                Return ResourceManager.GetString("str3339", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str334() As String
            Get
                Return ResourceManager.GetString("str334", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3340() As String
            Get
                Return ResourceManager.GetString("str3340", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3341() As String
            Get
                Return ResourceManager.GetString("str3341", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3342() As String
            Get
                Return ResourceManager.GetString("str3342", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3343() As String
            Get
                Return ResourceManager.GetString("str3343", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3344() As String
            Get
                Return ResourceManager.GetString("str3344", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3345() As String
            Get
                Return ResourceManager.GetString("str3345", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3346() As String
            Get
                Return ResourceManager.GetString("str3346", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3347() As String
            Get
                Return ResourceManager.GetString("str3347", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3348() As String
            Get
                Return ResourceManager.GetString("str3348", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3349() As String
            Get
                Return ResourceManager.GetString("str3349", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str335() As String
            Get
                Return ResourceManager.GetString("str335", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3350() As String
            Get
                Return ResourceManager.GetString("str3350", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3351() As String
            Get
                Return ResourceManager.GetString("str3351", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3352() As String
            Get
                Return ResourceManager.GetString("str3352", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3353() As String
            Get
                Return ResourceManager.GetString("str3353", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3354() As String
            Get
                Return ResourceManager.GetString("str3354", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3355() As String
            Get
                Return ResourceManager.GetString("str3355", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3356() As String
            Get
                Return ResourceManager.GetString("str3356", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3357() As String
            Get
                Return ResourceManager.GetString("str3357", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3358() As String
            Get
                Return ResourceManager.GetString("str3358", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3359() As String
            Get
                Return ResourceManager.GetString("str3359", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str336() As String
            Get
                Return ResourceManager.GetString("str336", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3360() As String
            Get
                Return ResourceManager.GetString("str3360", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3361() As String
            Get
                Return ResourceManager.GetString("str3361", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3362() As String
            Get
                Return ResourceManager.GetString("str3362", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3363() As String
            Get
                Return ResourceManager.GetString("str3363", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3364() As String
            Get
                Return ResourceManager.GetString("str3364", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3365() As String
            Get
                Return ResourceManager.GetString("str3365", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3366() As String
            Get
                Return ResourceManager.GetString("str3366", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3367() As String
            Get
                Return ResourceManager.GetString("str3367", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3368() As String
            Get
                Return ResourceManager.GetString("str3368", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3369() As String
            Get
                Return ResourceManager.GetString("str3369", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str33691() As String
            Get
                Return ResourceManager.GetString("str33691", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str337() As String
            Get
                Return ResourceManager.GetString("str337", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3370() As String
            Get
                Return ResourceManager.GetString("str3370", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3371() As String
            Get
                Return ResourceManager.GetString("str3371", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3373() As String
            Get
                Return ResourceManager.GetString("str3373", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3375() As String
            Get
                Return ResourceManager.GetString("str3375", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3376() As String
            Get
                Return ResourceManager.GetString("str3376", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3377() As String
            Get
                Return ResourceManager.GetString("str3377", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3378() As String
            Get
                Return ResourceManager.GetString("str3378", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str338() As String
            Get
                Return ResourceManager.GetString("str338", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3381() As String
            Get
                Return ResourceManager.GetString("str3381", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3382() As String
            Get
                Return ResourceManager.GetString("str3382", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3383() As String
            Get
                Return ResourceManager.GetString("str3383", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3384() As String
            Get
                Return ResourceManager.GetString("str3384", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3385() As String
            Get
                Return ResourceManager.GetString("str3385", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3386() As String
            Get
                Return ResourceManager.GetString("str3386", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3387() As String
            Get
                Return ResourceManager.GetString("str3387", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3388() As String
            Get
                Return ResourceManager.GetString("str3388", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3389() As String
            Get
                Return ResourceManager.GetString("str3389", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str339() As String
            Get
                Return ResourceManager.GetString("str339", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3390() As String
            Get
                Return ResourceManager.GetString("str3390", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3391() As String
            Get
                Return ResourceManager.GetString("str3391", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3392() As String
            Get
                Return ResourceManager.GetString("str3392", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3393() As String
            Get
                Return ResourceManager.GetString("str3393", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3394() As String
            Get
                Return ResourceManager.GetString("str3394", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3395() As String
            Get
                Return ResourceManager.GetString("str3395", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3396() As String
            Get
                Return ResourceManager.GetString("str3396", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3397() As String
            Get
                Return ResourceManager.GetString("str3397", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3398() As String
            Get
                Return ResourceManager.GetString("str3398", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3399() As String
            Get
                Return ResourceManager.GetString("str3399", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str34() As String
            Get
                Return ResourceManager.GetString("str34", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str340() As String
            Get
                Return ResourceManager.GetString("str340", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3400() As String
            Get
                Return ResourceManager.GetString("str3400", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3401() As String
            Get
                Return ResourceManager.GetString("str3401", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3402() As String
            Get
                Return ResourceManager.GetString("str3402", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3403() As String
            Get
                Return ResourceManager.GetString("str3403", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3404() As String
            Get
                Return ResourceManager.GetString("str3404", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str341() As String
            Get
                Return ResourceManager.GetString("str341", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str342() As String
            Get
                Return ResourceManager.GetString("str342", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str343() As String
            Get
                Return ResourceManager.GetString("str343", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str344() As String
            Get
                Return ResourceManager.GetString("str344", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str345() As String
            Get
                Return ResourceManager.GetString("str345", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3450() As String
            Get
                Return ResourceManager.GetString("str3450", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3451() As String
            Get
                Return ResourceManager.GetString("str3451", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3452() As String
            Get
                Return ResourceManager.GetString("str3452", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3453() As String
            Get
                Return ResourceManager.GetString("str3453", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3454() As String
            Get
                Return ResourceManager.GetString("str3454", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3455() As String
            Get
                Return ResourceManager.GetString("str3455", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3456() As String
            Get
                Return ResourceManager.GetString("str3456", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3457() As String
            Get
                Return ResourceManager.GetString("str3457", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3458() As String
            Get
                Return ResourceManager.GetString("str3458", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3459() As String
            Get
                Return ResourceManager.GetString("str3459", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str346() As String
            Get
                Return ResourceManager.GetString("str346", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3460() As String
            Get
                Return ResourceManager.GetString("str3460", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3461() As String
            Get
                Return ResourceManager.GetString("str3461", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3462() As String
            Get
                Return ResourceManager.GetString("str3462", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3463() As String
            Get
                Return ResourceManager.GetString("str3463", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3464() As String
            Get
                Return ResourceManager.GetString("str3464", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3465() As String
            Get
                Return ResourceManager.GetString("str3465", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3466() As String
            Get
                Return ResourceManager.GetString("str3466", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3467() As String
            Get
                Return ResourceManager.GetString("str3467", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3468() As String
            Get
                Return ResourceManager.GetString("str3468", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3469() As String
            Get
                Return ResourceManager.GetString("str3469", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str347() As String
            Get
                Return ResourceManager.GetString("str347", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3470() As String
            Get
                Return ResourceManager.GetString("str3470", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3471() As String
            Get
                Return ResourceManager.GetString("str3471", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3472() As String
            Get
                Return ResourceManager.GetString("str3472", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3473() As String
            Get
                Return ResourceManager.GetString("str3473", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3474() As String
            Get
                Return ResourceManager.GetString("str3474", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3475() As String
            Get
                Return ResourceManager.GetString("str3475", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3476() As String
            Get
                Return ResourceManager.GetString("str3476", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3477() As String
            Get
                Return ResourceManager.GetString("str3477", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3478() As String
            Get
                Return ResourceManager.GetString("str3478", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3479() As String
            Get
                Return ResourceManager.GetString("str3479", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str348() As String
            Get
                Return ResourceManager.GetString("str348", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3480() As String
            Get
                Return ResourceManager.GetString("str3480", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3481() As String
            Get
                Return ResourceManager.GetString("str3481", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3482() As String
            Get
                Return ResourceManager.GetString("str3482", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3483() As String
            Get
                Return ResourceManager.GetString("str3483", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3484() As String
            Get
                Return ResourceManager.GetString("str3484", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3485() As String
            Get
                Return ResourceManager.GetString("str3485", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3486() As String
            Get
                Return ResourceManager.GetString("str3486", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3487() As String
            Get
                Return ResourceManager.GetString("str3487", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3488() As String
            Get
                Return ResourceManager.GetString("str3488", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3489() As String
            Get
                Return ResourceManager.GetString("str3489", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str349() As String
            Get
                Return ResourceManager.GetString("str349", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3490() As String
            Get
                Return ResourceManager.GetString("str3490", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3491() As String
            Get
                Return ResourceManager.GetString("str3491", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3492() As String
            Get
                Return ResourceManager.GetString("str3492", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3493() As String
            Get
                Return ResourceManager.GetString("str3493", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3494() As String
            Get
                Return ResourceManager.GetString("str3494", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3495() As String
            Get
                Return ResourceManager.GetString("str3495", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3496() As String
            Get
                Return ResourceManager.GetString("str3496", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3497() As String
            Get
                Return ResourceManager.GetString("str3497", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3498() As String
            Get
                Return ResourceManager.GetString("str3498", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3499() As String
            Get
                Return ResourceManager.GetString("str3499", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str35() As String
            Get
                Return ResourceManager.GetString("str35", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str350() As String
            Get
                Return ResourceManager.GetString("str350", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3500() As String
            Get
                Return ResourceManager.GetString("str3500", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3501() As String
            Get
                Return ResourceManager.GetString("str3501", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3502() As String
            Get
                Return ResourceManager.GetString("str3502", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3503() As String
            Get
                Return ResourceManager.GetString("str3503", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3504() As String
            Get
                Return ResourceManager.GetString("str3504", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3505() As String
            Get
                Return ResourceManager.GetString("str3505", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3506() As String
            Get
                Return ResourceManager.GetString("str3506", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3507() As String
            Get
                Return ResourceManager.GetString("str3507", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3508() As String
            Get
                Return ResourceManager.GetString("str3508", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3509() As String
            Get
                Return ResourceManager.GetString("str3509", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str351() As String
            Get
                Return ResourceManager.GetString("str351", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3510() As String
            Get
                Return ResourceManager.GetString("str3510", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3511() As String
            Get
                Return ResourceManager.GetString("str3511", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3512() As String
            Get
                Return ResourceManager.GetString("str3512", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3513() As String
            Get
                Return ResourceManager.GetString("str3513", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str352() As String
            Get
                Return ResourceManager.GetString("str352", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str353() As String
            Get
                Return ResourceManager.GetString("str353", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str354() As String
            Get
                Return ResourceManager.GetString("str354", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str355() As String
            Get
                Return ResourceManager.GetString("str355", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str356() As String
            Get
                Return ResourceManager.GetString("str356", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str357() As String
            Get
                Return ResourceManager.GetString("str357", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str358() As String
            Get
                Return ResourceManager.GetString("str358", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str359() As String
            Get
                Return ResourceManager.GetString("str359", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str36() As String
            Get
                Return ResourceManager.GetString("str36", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str360() As String
            Get
                Return ResourceManager.GetString("str360", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3600() As String
            Get
                Return ResourceManager.GetString("str3600", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3601() As String
            Get
                Return ResourceManager.GetString("str3601", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3602() As String
            Get
                Return ResourceManager.GetString("str3602", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3603() As String
            Get
                Return ResourceManager.GetString("str3603", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3604() As String
            Get
                Return ResourceManager.GetString("str3604", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3605() As String
            Get
                Return ResourceManager.GetString("str3605", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3606() As String
            Get
                Return ResourceManager.GetString("str3606", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3607() As String
            Get
                Return ResourceManager.GetString("str3607", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3608() As String
            Get
                Return ResourceManager.GetString("str3608", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3609() As String
            Get
                Return ResourceManager.GetString("str3609", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str361() As String
            Get
                Return ResourceManager.GetString("str361", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3610() As String
            Get
                Return ResourceManager.GetString("str3610", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3611() As String
            Get
                Return ResourceManager.GetString("str3611", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3612() As String
            Get
                Return ResourceManager.GetString("str3612", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3613() As String
            Get
                Return ResourceManager.GetString("str3613", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3614() As String
            Get
                Return ResourceManager.GetString("str3614", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3615() As String
            Get
                Return ResourceManager.GetString("str3615", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3616() As String
            Get
                Return ResourceManager.GetString("str3616", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3617() As String
            Get
                Return ResourceManager.GetString("str3617", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3618() As String
            Get
                Return ResourceManager.GetString("str3618", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3619() As String
            Get
                Return ResourceManager.GetString("str3619", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str362() As String
            Get
                Return ResourceManager.GetString("str362", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3620() As String
            Get
                Return ResourceManager.GetString("str3620", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3621() As String
            Get
                Return ResourceManager.GetString("str3621", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3622() As String
            Get
                Return ResourceManager.GetString("str3622", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3623() As String
            Get
                Return ResourceManager.GetString("str3623", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
