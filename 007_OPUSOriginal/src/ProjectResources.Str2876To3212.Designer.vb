Option Strict On
Option Explicit On

Imports OPUS.Original
Imports System

Namespace Global.OPUS.Original

    Partial Public Class ProjectResources


        Public Shared ReadOnly Property str2876() As String
            Get
                Return ResourceManager.GetString("str2876", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2877() As String
            Get
                Return ResourceManager.GetString("str2877", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2878() As String
            Get
                Return ResourceManager.GetString("str2878", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2879() As String
            Get
                Return ResourceManager.GetString("str2879", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str288() As String
            Get
                Return ResourceManager.GetString("str288", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2880() As String
            Get
                Return ResourceManager.GetString("str2880", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2881() As String
            Get
                Return ResourceManager.GetString("str2881", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2882() As String
            Get
                Return ResourceManager.GetString("str2882", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2883() As String
            Get
                Return ResourceManager.GetString("str2883", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2884() As String
            Get
                Return ResourceManager.GetString("str2884", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2885() As String
            Get
                Return ResourceManager.GetString("str2885", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2886() As String
            Get
                Return ResourceManager.GetString("str2886", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2887() As String
            Get
                Return ResourceManager.GetString("str2887", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2888() As String
            Get
                Return ResourceManager.GetString("str2888", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2889() As String
            Get
                Return ResourceManager.GetString("str2889", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str289() As String
            Get
                Return ResourceManager.GetString("str289", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2890() As String
            Get
                Return ResourceManager.GetString("str2890", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2891() As String
            Get
                Return ResourceManager.GetString("str2891", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2892() As String
            Get
                Return ResourceManager.GetString("str2892", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2893() As String
            Get
                Return ResourceManager.GetString("str2893", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2894() As String
            Get
                Return ResourceManager.GetString("str2894", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2895() As String
            Get
                Return ResourceManager.GetString("str2895", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2896() As String
            Get
                Return ResourceManager.GetString("str2896", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2897() As String
            Get
                Return ResourceManager.GetString("str2897", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2898() As String
            Get
                Return ResourceManager.GetString("str2898", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2899() As String
            Get
                Return ResourceManager.GetString("str2899", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str29() As String
            Get
                Return ResourceManager.GetString("str29", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str290() As String
            Get
                Return ResourceManager.GetString("str290", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2900() As String
            Get
                Return ResourceManager.GetString("str2900", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2901() As String
            Get
                Return ResourceManager.GetString("str2901", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2902() As String
            Get
                Return ResourceManager.GetString("str2902", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2903() As String
            Get
                Return ResourceManager.GetString("str2903", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2904() As String
            Get
                Return ResourceManager.GetString("str2904", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2905() As String
            Get
                Return ResourceManager.GetString("str2905", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2906() As String
            Get
                Return ResourceManager.GetString("str2906", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2907() As String
            Get
                Return ResourceManager.GetString("str2907", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2908() As String
            Get
                Return ResourceManager.GetString("str2908", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2909() As String
            Get
                Return ResourceManager.GetString("str2909", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str291() As String
            Get
                Return ResourceManager.GetString("str291", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2910() As String
            Get
                Return ResourceManager.GetString("str2910", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2911() As String
            Get
                Return ResourceManager.GetString("str2911", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2913() As String
            Get
                Return ResourceManager.GetString("str2913", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2914() As String
            Get
                Return ResourceManager.GetString("str2914", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2915() As String
            Get
                Return ResourceManager.GetString("str2915", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2916() As String
            Get
                Return ResourceManager.GetString("str2916", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2917() As String
            Get
                Return ResourceManager.GetString("str2917", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2918() As String
            Get
                Return ResourceManager.GetString("str2918", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2919() As String
            Get
                Return ResourceManager.GetString("str2919", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str292() As String
            Get
                Return ResourceManager.GetString("str292", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2920() As String
            Get
                Return ResourceManager.GetString("str2920", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2921() As String
            Get
                Return ResourceManager.GetString("str2921", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2922() As String
            Get
                Return ResourceManager.GetString("str2922", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2923() As String
            Get
                Return ResourceManager.GetString("str2923", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2924() As String
            Get
                Return ResourceManager.GetString("str2924", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2925() As String
            Get
                Return ResourceManager.GetString("str2925", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2926() As String
            Get
                Return ResourceManager.GetString("str2926", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str293() As String
            Get
                Return ResourceManager.GetString("str293", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str294() As String
            Get
                Return ResourceManager.GetString("str294", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str295() As String
            Get
                Return ResourceManager.GetString("str295", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2950() As String
            Get
                Return ResourceManager.GetString("str2950", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2951() As String
            Get
                Return ResourceManager.GetString("str2951", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2952() As String
            Get
                Return ResourceManager.GetString("str2952", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2953() As String
            Get
                Return ResourceManager.GetString("str2953", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2954() As String
            Get
                Return ResourceManager.GetString("str2954", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2955() As String
            Get
                Return ResourceManager.GetString("str2955", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2956() As String
            Get
                Return ResourceManager.GetString("str2956", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2957() As String
            Get
                Return ResourceManager.GetString("str2957", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2958() As String
            Get
                Return ResourceManager.GetString("str2958", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2959() As String
            Get
                Return ResourceManager.GetString("str2959", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str296() As String
            Get
                Return ResourceManager.GetString("str296", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2960() As String
            Get
                Return ResourceManager.GetString("str2960", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2961() As String
            Get
                Return ResourceManager.GetString("str2961", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2962() As String
            Get
                Return ResourceManager.GetString("str2962", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2969() As String
            Get
                Return ResourceManager.GetString("str2969", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str297() As String
            Get
                Return ResourceManager.GetString("str297", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2970() As String
            Get
                Return ResourceManager.GetString("str2970", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2971() As String
            Get
                Return ResourceManager.GetString("str2971", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2972() As String
            Get
                Return ResourceManager.GetString("str2972", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2973() As String
            Get
                Return ResourceManager.GetString("str2973", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2974() As String
            Get
                Return ResourceManager.GetString("str2974", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str298() As String
            Get
                Return ResourceManager.GetString("str298", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str299() As String
            Get
                Return ResourceManager.GetString("str299", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2990() As String
            Get
                Return ResourceManager.GetString("str2990", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2991() As String
            Get
                Return ResourceManager.GetString("str2991", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str2992() As String
            Get
                Return ResourceManager.GetString("str2992", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3() As String
            Get
                Return ResourceManager.GetString("str3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str30() As String
            Get
                Return ResourceManager.GetString("str30", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str300() As String
            Get
                Return ResourceManager.GetString("str300", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3000() As String
            Get
                Return ResourceManager.GetString("str3000", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3001() As String
            Get
                Return ResourceManager.GetString("str3001", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3004() As String
            Get
                Return ResourceManager.GetString("str3004", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3005() As String
            Get
                Return ResourceManager.GetString("str3005", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3006() As String
            Get
                Return ResourceManager.GetString("str3006", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3007() As String
            Get
                Return ResourceManager.GetString("str3007", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3008() As String
            Get
                Return ResourceManager.GetString("str3008", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3009() As String
            Get
                Return ResourceManager.GetString("str3009", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str301() As String
            Get
                Return ResourceManager.GetString("str301", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3010() As String
            Get
                Return ResourceManager.GetString("str3010", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3011() As String
            Get
                Return ResourceManager.GetString("str3011", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3012() As String
            Get
                Return ResourceManager.GetString("str3012", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3013() As String
            Get
                Return ResourceManager.GetString("str3013", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3014() As String
            Get
                Return ResourceManager.GetString("str3014", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str302() As String
            Get
                Return ResourceManager.GetString("str302", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3020() As String
            Get
                Return ResourceManager.GetString("str3020", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3021() As String
            Get
                Return ResourceManager.GetString("str3021", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3022() As String
            Get
                Return ResourceManager.GetString("str3022", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str303() As String
            Get
                Return ResourceManager.GetString("str303", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3030() As String
            Get
                Return ResourceManager.GetString("str3030", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3031() As String
            Get
                Return ResourceManager.GetString("str3031", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str304() As String
            Get
                Return ResourceManager.GetString("str304", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3040() As String
            Get
                Return ResourceManager.GetString("str3040", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3041() As String
            Get
                Return ResourceManager.GetString("str3041", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3042() As String
            Get
                Return ResourceManager.GetString("str3042", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3043() As String
            Get
                Return ResourceManager.GetString("str3043", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3044() As String
            Get
                Return ResourceManager.GetString("str3044", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3045() As String
            Get
                Return ResourceManager.GetString("str3045", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3046() As String
            Get
                Return ResourceManager.GetString("str3046", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3047() As String
            Get
                Return ResourceManager.GetString("str3047", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3048() As String
            Get
                Return ResourceManager.GetString("str3048", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3049() As String
            Get
                Return ResourceManager.GetString("str3049", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str305() As String
            Get
                Return ResourceManager.GetString("str305", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3050() As String
            Get
                Return ResourceManager.GetString("str3050", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3051() As String
            Get
                Return ResourceManager.GetString("str3051", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3052() As String
            Get
                Return ResourceManager.GetString("str3052", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str306() As String
            Get
                Return ResourceManager.GetString("str306", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3060() As String
            Get
                Return ResourceManager.GetString("str3060", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3061() As String
            Get
                Return ResourceManager.GetString("str3061", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3062() As String
            Get
                Return ResourceManager.GetString("str3062", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3062_university() As String
            Get
                Return ResourceManager.GetString("str3062_university", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3063() As String
            Get
                Return ResourceManager.GetString("str3063", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3064() As String
            Get
                Return ResourceManager.GetString("str3064", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3065() As String
            Get
                Return ResourceManager.GetString("str3065", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3066() As String
            Get
                Return ResourceManager.GetString("str3066", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3067() As String
            Get
                Return ResourceManager.GetString("str3067", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3068() As String
            Get
                Return ResourceManager.GetString("str3068", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3069() As String
            Get
                Return ResourceManager.GetString("str3069", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str307() As String
            Get
                Return ResourceManager.GetString("str307", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3070() As String
            Get
                Return ResourceManager.GetString("str3070", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3071() As String
            Get
                Return ResourceManager.GetString("str3071", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3072() As String
            Get
                Return ResourceManager.GetString("str3072", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3073() As String
            Get
                Return ResourceManager.GetString("str3073", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3074() As String
            Get
                Return ResourceManager.GetString("str3074", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3075() As String
            Get
                Return ResourceManager.GetString("str3075", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3076() As String
            Get
                Return ResourceManager.GetString("str3076", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3077() As String
            Get
                Return ResourceManager.GetString("str3077", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3078() As String
            Get
                Return ResourceManager.GetString("str3078", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str308() As String
            Get
                Return ResourceManager.GetString("str308", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3080() As String
            Get
                Return ResourceManager.GetString("str3080", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3081() As String
            Get
                Return ResourceManager.GetString("str3081", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3082() As String
            Get
                Return ResourceManager.GetString("str3082", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3083() As String
            Get
                Return ResourceManager.GetString("str3083", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3084() As String
            Get
                Return ResourceManager.GetString("str3084", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3085() As String
            Get
                Return ResourceManager.GetString("str3085", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3086() As String
            Get
                Return ResourceManager.GetString("str3086", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3087() As String
            Get
                Return ResourceManager.GetString("str3087", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3088() As String
            Get
                Return ResourceManager.GetString("str3088", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3089() As String
            Get
                Return ResourceManager.GetString("str3089", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str309() As String
            Get
                Return ResourceManager.GetString("str309", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3090() As String
            Get
                Return ResourceManager.GetString("str3090", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3091() As String
            Get
                Return ResourceManager.GetString("str3091", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3092() As String
            Get
                Return ResourceManager.GetString("str3092", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3093() As String
            Get
                Return ResourceManager.GetString("str3093", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3094() As String
            Get
                Return ResourceManager.GetString("str3094", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3095() As String
            Get
                Return ResourceManager.GetString("str3095", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3096() As String
            Get
                Return ResourceManager.GetString("str3096", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3097() As String
            Get
                Return ResourceManager.GetString("str3097", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3098() As String
            Get
                Return ResourceManager.GetString("str3098", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3099() As String
            Get
                Return ResourceManager.GetString("str3099", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str31() As String
            Get
                Return ResourceManager.GetString("str31", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str310() As String
            Get
                Return ResourceManager.GetString("str310", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3100() As String
            Get
                Return ResourceManager.GetString("str3100", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3101() As String
            Get
                Return ResourceManager.GetString("str3101", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3102() As String
            Get
                Return ResourceManager.GetString("str3102", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3103() As String
            Get
                Return ResourceManager.GetString("str3103", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3104() As String
            Get
                Return ResourceManager.GetString("str3104", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3105() As String
            Get
                Return ResourceManager.GetString("str3105", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3106() As String
            Get
                Return ResourceManager.GetString("str3106", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3107() As String
            Get
                Return ResourceManager.GetString("str3107", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3108() As String
            Get
                Return ResourceManager.GetString("str3108", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3109() As String
            Get
                Return ResourceManager.GetString("str3109", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str311() As String
            Get
                Return ResourceManager.GetString("str311", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3110() As String
            Get
                Return ResourceManager.GetString("str3110", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3111() As String
            Get
                Return ResourceManager.GetString("str3111", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3112() As String
            Get
                Return ResourceManager.GetString("str3112", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3113() As String
            Get
                Return ResourceManager.GetString("str3113", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3114() As String
            Get
                Return ResourceManager.GetString("str3114", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3115() As String
            Get
                Return ResourceManager.GetString("str3115", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3116() As String
            Get
                Return ResourceManager.GetString("str3116", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3117() As String
            Get
                Return ResourceManager.GetString("str3117", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3118() As String
            Get
                Return ResourceManager.GetString("str3118", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3119() As String
            Get
                Return ResourceManager.GetString("str3119", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str312() As String
            Get
                Return ResourceManager.GetString("str312", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3120() As String
            Get
                Return ResourceManager.GetString("str3120", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3121() As String
            Get
                Return ResourceManager.GetString("str3121", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3122() As String
            Get
                Return ResourceManager.GetString("str3122", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3123() As String
            Get
                Return ResourceManager.GetString("str3123", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3124() As String
            Get
                Return ResourceManager.GetString("str3124", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3125() As String
            Get
                Return ResourceManager.GetString("str3125", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3126() As String
            Get
                Return ResourceManager.GetString("str3126", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3127() As String
            Get
                Return ResourceManager.GetString("str3127", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3128() As String
            Get
                Return ResourceManager.GetString("str3128", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3129() As String
            Get
                Return ResourceManager.GetString("str3129", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str313() As String
            Get
                Return ResourceManager.GetString("str313", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3130() As String
            Get
                Return ResourceManager.GetString("str3130", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3131() As String
            Get
                Return ResourceManager.GetString("str3131", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3132() As String
            Get
                Return ResourceManager.GetString("str3132", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3133() As String
            Get
                Return ResourceManager.GetString("str3133", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3134() As String
            Get
                Return ResourceManager.GetString("str3134", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3135() As String
            Get
                Return ResourceManager.GetString("str3135", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3136() As String
            Get
                Return ResourceManager.GetString("str3136", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3137() As String
            Get
                Return ResourceManager.GetString("str3137", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3138() As String
            Get
                Return ResourceManager.GetString("str3138", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str314() As String
            Get
                Return ResourceManager.GetString("str314", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3140() As String
            Get
                Return ResourceManager.GetString("str3140", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3141() As String
            Get
                Return ResourceManager.GetString("str3141", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3142() As String
            Get
                Return ResourceManager.GetString("str3142", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3143() As String
            Get
                Return ResourceManager.GetString("str3143", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3144() As String
            Get
                Return ResourceManager.GetString("str3144", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3145() As String
            Get
                Return ResourceManager.GetString("str3145", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3146() As String
            Get
                Return ResourceManager.GetString("str3146", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3147() As String
            Get
                Return ResourceManager.GetString("str3147", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3148() As String
            Get
                Return ResourceManager.GetString("str3148", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3149() As String
            Get
                Return ResourceManager.GetString("str3149", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str315() As String
            Get
                Return ResourceManager.GetString("str315", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3150() As String
            Get
                Return ResourceManager.GetString("str3150", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3151() As String
            Get
                Return ResourceManager.GetString("str3151", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3152() As String
            Get
                Return ResourceManager.GetString("str3152", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3153() As String
            Get
                Return ResourceManager.GetString("str3153", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3154() As String
            Get
                Return ResourceManager.GetString("str3154", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3155() As String
            Get
                Return ResourceManager.GetString("str3155", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3156() As String
            Get
                Return ResourceManager.GetString("str3156", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3157() As String
            Get
                Return ResourceManager.GetString("str3157", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3158() As String
            Get
                Return ResourceManager.GetString("str3158", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3159() As String
            Get
                Return ResourceManager.GetString("str3159", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str316() As String
            Get
                Return ResourceManager.GetString("str316", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3160() As String
            Get
                Return ResourceManager.GetString("str3160", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3161() As String
            Get
                Return ResourceManager.GetString("str3161", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3162() As String
            Get
                Return ResourceManager.GetString("str3162", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3163() As String
            Get
                Return ResourceManager.GetString("str3163", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3164() As String
            Get
                Return ResourceManager.GetString("str3164", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3165() As String
            Get
                Return ResourceManager.GetString("str3165", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3166() As String
            Get
                Return ResourceManager.GetString("str3166", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3167() As String
            Get
                Return ResourceManager.GetString("str3167", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3168() As String
            Get
                Return ResourceManager.GetString("str3168", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3169() As String
            Get
                Return ResourceManager.GetString("str3169", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str317() As String
            Get
                Return ResourceManager.GetString("str317", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3170() As String
            Get
                Return ResourceManager.GetString("str3170", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3171() As String
            Get
                Return ResourceManager.GetString("str3171", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3172() As String
            Get
                Return ResourceManager.GetString("str3172", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3173() As String
            Get
                Return ResourceManager.GetString("str3173", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3174() As String
            Get
                Return ResourceManager.GetString("str3174", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3175() As String
            Get
                Return ResourceManager.GetString("str3175", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3176() As String
            Get
                Return ResourceManager.GetString("str3176", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3177() As String
            Get
                Return ResourceManager.GetString("str3177", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3178() As String
            Get
                Return ResourceManager.GetString("str3178", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3179() As String
            Get
                Return ResourceManager.GetString("str3179", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str318() As String
            Get
                Return ResourceManager.GetString("str318", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3180() As String
            Get
                Return ResourceManager.GetString("str3180", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3181() As String
            Get
                Return ResourceManager.GetString("str3181", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3182() As String
            Get
                Return ResourceManager.GetString("str3182", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3183() As String
            Get
                Return ResourceManager.GetString("str3183", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3184() As String
            Get
                Return ResourceManager.GetString("str3184", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3185() As String
            Get
                Return ResourceManager.GetString("str3185", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3186() As String
            Get
                Return ResourceManager.GetString("str3186", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3187() As String
            Get
                Return ResourceManager.GetString("str3187", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3188() As String
            Get
                Return ResourceManager.GetString("str3188", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3189() As String
            Get
                Return ResourceManager.GetString("str3189", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str319() As String
            Get
                Return ResourceManager.GetString("str319", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3190() As String
            Get
                Return ResourceManager.GetString("str3190", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3191() As String
            Get
                Return ResourceManager.GetString("str3191", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3192() As String
            Get
                Return ResourceManager.GetString("str3192", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3193() As String
            Get
                Return ResourceManager.GetString("str3193", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3194() As String
            Get
                Return ResourceManager.GetString("str3194", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3195() As String
            Get
                Return ResourceManager.GetString("str3195", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3196() As String
            Get
                Return ResourceManager.GetString("str3196", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3197() As String
            Get
                Return ResourceManager.GetString("str3197", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3198() As String
            Get
                Return ResourceManager.GetString("str3198", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3199() As String
            Get
                Return ResourceManager.GetString("str3199", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str32() As String
            Get
                Return ResourceManager.GetString("str32", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str320() As String
            Get
                Return ResourceManager.GetString("str320", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3200() As String
            Get
                Return ResourceManager.GetString("str3200", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3201() As String
            Get
                Return ResourceManager.GetString("str3201", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3202() As String
            Get
                Return ResourceManager.GetString("str3202", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3203() As String
            Get
                Return ResourceManager.GetString("str3203", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3204() As String
            Get
                Return ResourceManager.GetString("str3204", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3205() As String
            Get
                Return ResourceManager.GetString("str3205", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3206() As String
            Get
                Return ResourceManager.GetString("str3206", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3207() As String
            Get
                Return ResourceManager.GetString("str3207", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3208() As String
            Get
                Return ResourceManager.GetString("str3208", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3209() As String
            Get
                Return ResourceManager.GetString("str3209", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str321() As String
            Get
                Return ResourceManager.GetString("str321", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3210() As String
            Get
                Return ResourceManager.GetString("str3210", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3211() As String
            Get
                Return ResourceManager.GetString("str3211", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property str3212() As String
            Get
                Return ResourceManager.GetString("str3212", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
