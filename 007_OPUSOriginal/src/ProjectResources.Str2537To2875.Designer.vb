Partial Public Class ProjectResources

    Public Shared ReadOnly Property str2537() As String
        Get
            Return ResourceManager.GetString("str2537", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2538() As String
        Get
            Return ResourceManager.GetString("str2538", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2539() As String
        Get
            Return ResourceManager.GetString("str2539", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str254() As String
        Get
            Return ResourceManager.GetString("str254", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2540() As String
        Get
            Return ResourceManager.GetString("str2540", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2541() As String
        Get
            Return ResourceManager.GetString("str2541", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2542() As String
        Get
            Return ResourceManager.GetString("str2542", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2543() As String
        Get
            Return ResourceManager.GetString("str2543", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2544() As String
        Get
            Return ResourceManager.GetString("str2544", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2545() As String
        Get
            Return ResourceManager.GetString("str2545", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2546() As String
        Get
            Return ResourceManager.GetString("str2546", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2547() As String
        Get
            Return ResourceManager.GetString("str2547", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2548() As String
        Get
            Return ResourceManager.GetString("str2548", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2549() As String
        Get
            Return ResourceManager.GetString("str2549", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str255() As String
        Get
            Return ResourceManager.GetString("str255", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2550() As String
        Get
            Return ResourceManager.GetString("str2550", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2551() As String
        Get
            Return ResourceManager.GetString("str2551", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2552() As String
        Get
            Return ResourceManager.GetString("str2552", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2553() As String
        Get
            Return ResourceManager.GetString("str2553", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2554() As String
        Get
            Return ResourceManager.GetString("str2554", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2555() As String
        Get
            Return ResourceManager.GetString("str2555", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2556() As String
        Get
            Return ResourceManager.GetString("str2556", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2557() As String
        Get
            Return ResourceManager.GetString("str2557", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2558() As String
        Get
            Return ResourceManager.GetString("str2558", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2559() As String
        Get
            Return ResourceManager.GetString("str2559", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str256() As String
        Get
            Return ResourceManager.GetString("str256", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2560() As String
        Get
            Return ResourceManager.GetString("str2560", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2561() As String
        Get
            Return ResourceManager.GetString("str2561", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2562() As String
        Get
            Return ResourceManager.GetString("str2562", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2563() As String
        Get
            Return ResourceManager.GetString("str2563", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2564() As String
        Get
            Return ResourceManager.GetString("str2564", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2565() As String
        Get
            Return ResourceManager.GetString("str2565", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2566() As String
        Get
            Return ResourceManager.GetString("str2566", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2567() As String
        Get
            Return ResourceManager.GetString("str2567", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2568() As String
        Get
            Return ResourceManager.GetString("str2568", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2569() As String
        Get
            Return ResourceManager.GetString("str2569", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str257() As String
        Get
            Return ResourceManager.GetString("str257", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2570() As String
        Get
            Return ResourceManager.GetString("str2570", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2571() As String
        Get
            Return ResourceManager.GetString("str2571", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2572() As String
        Get
            Return ResourceManager.GetString("str2572", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2573() As String
        Get
            Return ResourceManager.GetString("str2573", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2574() As String
        Get
            Return ResourceManager.GetString("str2574", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2575() As String
        Get
            Return ResourceManager.GetString("str2575", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2576() As String
        Get
            Return ResourceManager.GetString("str2576", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2577() As String
        Get
            Return ResourceManager.GetString("str2577", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2578() As String
        Get
            Return ResourceManager.GetString("str2578", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2579() As String
        Get
            Return ResourceManager.GetString("str2579", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str258() As String
        Get
            Return ResourceManager.GetString("str258", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2580() As String
        Get
            Return ResourceManager.GetString("str2580", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2581() As String
        Get
            Return ResourceManager.GetString("str2581", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2582() As String
        Get
            Return ResourceManager.GetString("str2582", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2583() As String
        Get
            Return ResourceManager.GetString("str2583", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2584() As String
        Get
            Return ResourceManager.GetString("str2584", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2585() As String
        Get
            Return ResourceManager.GetString("str2585", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2586() As String
        Get
            Return ResourceManager.GetString("str2586", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2587() As String
        Get
            Return ResourceManager.GetString("str2587", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2588() As String
        Get
            Return ResourceManager.GetString("str2588", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2589() As String
        Get
            Return ResourceManager.GetString("str2589", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str259() As String
        Get
            Return ResourceManager.GetString("str259", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2590() As String
        Get
            Return ResourceManager.GetString("str2590", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2591() As String
        Get
            Return ResourceManager.GetString("str2591", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2592() As String
        Get
            Return ResourceManager.GetString("str2592", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2593() As String
        Get
            Return ResourceManager.GetString("str2593", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2594() As String
        Get
            Return ResourceManager.GetString("str2594", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2595() As String
        Get
            Return ResourceManager.GetString("str2595", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2596() As String
        Get
            Return ResourceManager.GetString("str2596", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2597() As String
        Get
            Return ResourceManager.GetString("str2597", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2598() As String
        Get
            Return ResourceManager.GetString("str2598", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2599() As String
        Get
            Return ResourceManager.GetString("str2599", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str26() As String
        Get
            Return ResourceManager.GetString("str26", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str260() As String
        Get
            Return ResourceManager.GetString("str260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2600() As String
        Get
            Return ResourceManager.GetString("str2600", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2601() As String
        Get
            Return ResourceManager.GetString("str2601", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2602() As String
        Get
            Return ResourceManager.GetString("str2602", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2603() As String
        Get
            Return ResourceManager.GetString("str2603", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2604() As String
        Get
            Return ResourceManager.GetString("str2604", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2605() As String
        Get
            Return ResourceManager.GetString("str2605", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2606() As String
        Get
            Return ResourceManager.GetString("str2606", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2607() As String
        Get
            Return ResourceManager.GetString("str2607", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2608() As String
        Get
            Return ResourceManager.GetString("str2608", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2609() As String
        Get
            Return ResourceManager.GetString("str2609", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str261() As String
        Get
            Return ResourceManager.GetString("str261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2610() As String
        Get
            Return ResourceManager.GetString("str2610", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2611() As String
        Get
            Return ResourceManager.GetString("str2611", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2612() As String
        Get
            Return ResourceManager.GetString("str2612", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2613() As String
        Get
            Return ResourceManager.GetString("str2613", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2614() As String
        Get
            Return ResourceManager.GetString("str2614", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2615() As String
        Get
            Return ResourceManager.GetString("str2615", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2616() As String
        Get
            Return ResourceManager.GetString("str2616", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2617() As String
        Get
            Return ResourceManager.GetString("str2617", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2618() As String
        Get
            Return ResourceManager.GetString("str2618", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2619() As String
        Get
            Return ResourceManager.GetString("str2619", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str262() As String
        Get
            Return ResourceManager.GetString("str262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2620() As String
        Get
            Return ResourceManager.GetString("str2620", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2621() As String
        Get
            Return ResourceManager.GetString("str2621", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2622() As String
        Get
            Return ResourceManager.GetString("str2622", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2623() As String
        Get
            Return ResourceManager.GetString("str2623", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2624() As String
        Get
            Return ResourceManager.GetString("str2624", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2625() As String
        Get
            Return ResourceManager.GetString("str2625", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2626() As String
        Get
            Return ResourceManager.GetString("str2626", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2627() As String
        Get
            Return ResourceManager.GetString("str2627", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2628() As String
        Get
            Return ResourceManager.GetString("str2628", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2629() As String
        Get
            Return ResourceManager.GetString("str2629", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str263() As String
        Get
            Return ResourceManager.GetString("str263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2630() As String
        Get
            Return ResourceManager.GetString("str2630", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2631() As String
        Get
            Return ResourceManager.GetString("str2631", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2632() As String
        Get
            Return ResourceManager.GetString("str2632", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2633() As String
        Get
            Return ResourceManager.GetString("str2633", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2634() As String
        Get
            Return ResourceManager.GetString("str2634", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2635() As String
        Get
            Return ResourceManager.GetString("str2635", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2636() As String
        Get
            Return ResourceManager.GetString("str2636", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2637() As String
        Get
            Return ResourceManager.GetString("str2637", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2638() As String
        Get
            Return ResourceManager.GetString("str2638", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2639() As String
        Get
            Return ResourceManager.GetString("str2639", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str264() As String
        Get
            Return ResourceManager.GetString("str264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2640() As String
        Get
            Return ResourceManager.GetString("str2640", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2641() As String
        Get
            Return ResourceManager.GetString("str2641", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2642() As String
        Get
            Return ResourceManager.GetString("str2642", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2643() As String
        Get
            Return ResourceManager.GetString("str2643", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2644() As String
        Get
            Return ResourceManager.GetString("str2644", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2645() As String
        Get
            Return ResourceManager.GetString("str2645", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2646() As String
        Get
            Return ResourceManager.GetString("str2646", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2647() As String
        Get
            Return ResourceManager.GetString("str2647", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2648() As String
        Get
            Return ResourceManager.GetString("str2648", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2649() As String
        Get
            Return ResourceManager.GetString("str2649", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str265() As String
        Get
            Return ResourceManager.GetString("str265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2650() As String
        Get
            Return ResourceManager.GetString("str2650", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2651() As String
        Get
            Return ResourceManager.GetString("str2651", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2652() As String
        Get
            Return ResourceManager.GetString("str2652", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2653() As String
        Get
            Return ResourceManager.GetString("str2653", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2654() As String
        Get
            Return ResourceManager.GetString("str2654", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2655() As String
        Get
            Return ResourceManager.GetString("str2655", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2656() As String
        Get
            Return ResourceManager.GetString("str2656", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2657() As String
        Get
            Return ResourceManager.GetString("str2657", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2658() As String
        Get
            Return ResourceManager.GetString("str2658", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2659() As String
        Get
            Return ResourceManager.GetString("str2659", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str266() As String
        Get
            Return ResourceManager.GetString("str266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2660() As String
        Get
            Return ResourceManager.GetString("str2660", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2661() As String
        Get
            Return ResourceManager.GetString("str2661", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2662() As String
        Get
            Return ResourceManager.GetString("str2662", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2663() As String
        Get
            Return ResourceManager.GetString("str2663", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2664() As String
        Get
            Return ResourceManager.GetString("str2664", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2665() As String
        Get
            Return ResourceManager.GetString("str2665", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2666() As String
        Get
            Return ResourceManager.GetString("str2666", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2667() As String
        Get
            Return ResourceManager.GetString("str2667", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2668() As String
        Get
            Return ResourceManager.GetString("str2668", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2669() As String
        Get
            Return ResourceManager.GetString("str2669", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str267() As String
        Get
            Return ResourceManager.GetString("str267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2670() As String
        Get
            Return ResourceManager.GetString("str2670", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2671() As String
        Get
            Return ResourceManager.GetString("str2671", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2672() As String
        Get
            Return ResourceManager.GetString("str2672", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2673() As String
        Get
            Return ResourceManager.GetString("str2673", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2674() As String
        Get
            Return ResourceManager.GetString("str2674", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2675() As String
        Get
            Return ResourceManager.GetString("str2675", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2676() As String
        Get
            Return ResourceManager.GetString("str2676", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2677() As String
        Get
            Return ResourceManager.GetString("str2677", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2678() As String
        Get
            Return ResourceManager.GetString("str2678", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2679() As String
        Get
            Return ResourceManager.GetString("str2679", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str268() As String
        Get
            Return ResourceManager.GetString("str268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2680() As String
        Get
            Return ResourceManager.GetString("str2680", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2681() As String
        Get
            Return ResourceManager.GetString("str2681", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2682() As String
        Get
            Return ResourceManager.GetString("str2682", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2683() As String
        Get
            Return ResourceManager.GetString("str2683", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2684() As String
        Get
            Return ResourceManager.GetString("str2684", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2685() As String
        Get
            Return ResourceManager.GetString("str2685", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2686() As String
        Get
            Return ResourceManager.GetString("str2686", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2687() As String
        Get
            Return ResourceManager.GetString("str2687", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2688() As String
        Get
            Return ResourceManager.GetString("str2688", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2689() As String
        Get
            Return ResourceManager.GetString("str2689", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str269() As String
        Get
            Return ResourceManager.GetString("str269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2690() As String
        Get
            Return ResourceManager.GetString("str2690", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2691() As String
        Get
            Return ResourceManager.GetString("str2691", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2692() As String
        Get
            Return ResourceManager.GetString("str2692", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2693() As String
        Get
            Return ResourceManager.GetString("str2693", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2694() As String
        Get
            Return ResourceManager.GetString("str2694", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2695() As String
        Get
            Return ResourceManager.GetString("str2695", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2696() As String
        Get
            Return ResourceManager.GetString("str2696", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2697() As String
        Get
            Return ResourceManager.GetString("str2697", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2698() As String
        Get
            Return ResourceManager.GetString("str2698", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2699() As String
        Get
            Return ResourceManager.GetString("str2699", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str27() As String
        Get
            Return ResourceManager.GetString("str27", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str270() As String
        Get
            Return ResourceManager.GetString("str270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2700() As String
        Get
            Return ResourceManager.GetString("str2700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2701() As String
        Get
            Return ResourceManager.GetString("str2701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2702() As String
        Get
            Return ResourceManager.GetString("str2702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2703() As String
        Get
            Return ResourceManager.GetString("str2703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2704() As String
        Get
            Return ResourceManager.GetString("str2704", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2705() As String
        Get
            Return ResourceManager.GetString("str2705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2706() As String
        Get
            Return ResourceManager.GetString("str2706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2707() As String
        Get
            Return ResourceManager.GetString("str2707", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2708() As String
        Get
            Return ResourceManager.GetString("str2708", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2709() As String
        Get
            Return ResourceManager.GetString("str2709", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str271() As String
        Get
            Return ResourceManager.GetString("str271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2710() As String
        Get
            Return ResourceManager.GetString("str2710", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2711() As String
        Get
            Return ResourceManager.GetString("str2711", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2712() As String
        Get
            Return ResourceManager.GetString("str2712", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2713() As String
        Get
            Return ResourceManager.GetString("str2713", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2714() As String
        Get
            Return ResourceManager.GetString("str2714", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2715() As String
        Get
            Return ResourceManager.GetString("str2715", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2716() As String
        Get
            Return ResourceManager.GetString("str2716", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2717() As String
        Get
            Return ResourceManager.GetString("str2717", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2718() As String
        Get
            Return ResourceManager.GetString("str2718", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2719() As String
        Get
            Return ResourceManager.GetString("str2719", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str272() As String
        Get
            Return ResourceManager.GetString("str272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2720() As String
        Get
            Return ResourceManager.GetString("str2720", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2721() As String
        Get
            Return ResourceManager.GetString("str2721", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2722() As String
        Get
            Return ResourceManager.GetString("str2722", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2723() As String
        Get
            Return ResourceManager.GetString("str2723", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2724() As String
        Get
            Return ResourceManager.GetString("str2724", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2725() As String
        Get
            Return ResourceManager.GetString("str2725", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2726() As String
        Get
            Return ResourceManager.GetString("str2726", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2727() As String
        Get
            Return ResourceManager.GetString("str2727", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2728() As String
        Get
            Return ResourceManager.GetString("str2728", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2729() As String
        Get
            Return ResourceManager.GetString("str2729", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str273() As String
        Get
            Return ResourceManager.GetString("str273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2730() As String
        Get
            Return ResourceManager.GetString("str2730", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str274() As String
        Get
            Return ResourceManager.GetString("str274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str275() As String
        Get
            Return ResourceManager.GetString("str275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str276() As String
        Get
            Return ResourceManager.GetString("str276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str277() As String
        Get
            Return ResourceManager.GetString("str277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str278() As String
        Get
            Return ResourceManager.GetString("str278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str279() As String
        Get
            Return ResourceManager.GetString("str279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str28() As String
        Get
            Return ResourceManager.GetString("str28", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str280() As String
        Get
            Return ResourceManager.GetString("str280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2800() As String
        Get
            Return ResourceManager.GetString("str2800", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2801() As String
        Get
            Return ResourceManager.GetString("str2801", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2802() As String
        Get
            Return ResourceManager.GetString("str2802", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2803() As String
        Get
            Return ResourceManager.GetString("str2803", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2804() As String
        Get
            Return ResourceManager.GetString("str2804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2805() As String
        Get
            Return ResourceManager.GetString("str2805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2806() As String
        Get
            Return ResourceManager.GetString("str2806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2807() As String
        Get
            Return ResourceManager.GetString("str2807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2808() As String
        Get
            Return ResourceManager.GetString("str2808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2809() As String
        Get
            Return ResourceManager.GetString("str2809", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str281() As String
        Get
            Return ResourceManager.GetString("str281", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2810() As String
        Get
            Return ResourceManager.GetString("str2810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2811() As String
        Get
            Return ResourceManager.GetString("str2811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2812() As String
        Get
            Return ResourceManager.GetString("str2812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2813() As String
        Get
            Return ResourceManager.GetString("str2813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2814() As String
        Get
            Return ResourceManager.GetString("str2814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2815() As String
        Get
            Return ResourceManager.GetString("str2815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2816() As String
        Get
            Return ResourceManager.GetString("str2816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2817() As String
        Get
            Return ResourceManager.GetString("str2817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2818() As String
        Get
            Return ResourceManager.GetString("str2818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2819() As String
        Get
            Return ResourceManager.GetString("str2819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str282() As String
        Get
            Return ResourceManager.GetString("str282", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2820() As String
        Get
            Return ResourceManager.GetString("str2820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2821() As String
        Get
            Return ResourceManager.GetString("str2821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str283() As String
        Get
            Return ResourceManager.GetString("str283", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2830() As String
        Get
            Return ResourceManager.GetString("str2830", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2832() As String
        Get
            Return ResourceManager.GetString("str2832", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2833() As String
        Get
            Return ResourceManager.GetString("str2833", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2834() As String
        Get
            Return ResourceManager.GetString("str2834", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2835() As String
        Get
            Return ResourceManager.GetString("str2835", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2836() As String
        Get
            Return ResourceManager.GetString("str2836", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2837() As String
        Get
            Return ResourceManager.GetString("str2837", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2838() As String
        Get
            Return ResourceManager.GetString("str2838", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str284() As String
        Get
            Return ResourceManager.GetString("str284", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2840() As String
        Get
            Return ResourceManager.GetString("str2840", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2841() As String
        Get
            Return ResourceManager.GetString("str2841", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2842() As String
        Get
            Return ResourceManager.GetString("str2842", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2843() As String
        Get
            Return ResourceManager.GetString("str2843", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2844() As String
        Get
            Return ResourceManager.GetString("str2844", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2845() As String
        Get
            Return ResourceManager.GetString("str2845", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2846() As String
        Get
            Return ResourceManager.GetString("str2846", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str285() As String
        Get
            Return ResourceManager.GetString("str285", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2850() As String
        Get
            Return ResourceManager.GetString("str2850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2851() As String
        Get
            Return ResourceManager.GetString("str2851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2852() As String
        Get
            Return ResourceManager.GetString("str2852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2853() As String
        Get
            Return ResourceManager.GetString("str2853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2854() As String
        Get
            Return ResourceManager.GetString("str2854", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2855() As String
        Get
            Return ResourceManager.GetString("str2855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2856() As String
        Get
            Return ResourceManager.GetString("str2856", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2857() As String
        Get
            Return ResourceManager.GetString("str2857", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2858() As String
        Get
            Return ResourceManager.GetString("str2858", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2859() As String
        Get
            Return ResourceManager.GetString("str2859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str286() As String
        Get
            Return ResourceManager.GetString("str286", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2860() As String
        Get
            Return ResourceManager.GetString("str2860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2861() As String
        Get
            Return ResourceManager.GetString("str2861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2862() As String
        Get
            Return ResourceManager.GetString("str2862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2863() As String
        Get
            Return ResourceManager.GetString("str2863", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2864() As String
        Get
            Return ResourceManager.GetString("str2864", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2865() As String
        Get
            Return ResourceManager.GetString("str2865", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2866() As String
        Get
            Return ResourceManager.GetString("str2866", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2867() As String
        Get
            Return ResourceManager.GetString("str2867", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2868() As String
        Get
            Return ResourceManager.GetString("str2868", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2869() As String
        Get
            Return ResourceManager.GetString("str2869", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str287() As String
        Get
            Return ResourceManager.GetString("str287", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2870() As String
        Get
            Return ResourceManager.GetString("str2870", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2871() As String
        Get
            Return ResourceManager.GetString("str2871", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2872() As String
        Get
            Return ResourceManager.GetString("str2872", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2873() As String
        Get
            Return ResourceManager.GetString("str2873", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2874() As String
        Get
            Return ResourceManager.GetString("str2874", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2875() As String
        Get
            Return ResourceManager.GetString("str2875", resourceCulture)
        End Get
    End Property
End Class
