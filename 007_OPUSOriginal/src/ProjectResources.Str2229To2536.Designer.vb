Option Strict On
Option Explicit On



Partial Public Class ProjectResources
    
    Public Shared ReadOnly Property str2229() As String
        Get
            Return ResourceManager.GetString("str2229", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str223() As String
        Get
            Return ResourceManager.GetString("str223", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2230() As String
        Get
            Return ResourceManager.GetString("str2230", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2231() As String
        Get
            Return ResourceManager.GetString("str2231", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2232() As String
        Get
            Return ResourceManager.GetString("str2232", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2233() As String
        Get
            Return ResourceManager.GetString("str2233", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2234() As String
        Get
            Return ResourceManager.GetString("str2234", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2235() As String
        Get
            Return ResourceManager.GetString("str2235", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2236() As String
        Get
            Return ResourceManager.GetString("str2236", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2237() As String
        Get
            Return ResourceManager.GetString("str2237", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2238() As String
        Get
            Return ResourceManager.GetString("str2238", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2239() As String
        Get
            Return ResourceManager.GetString("str2239", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str224() As String
        Get
            Return ResourceManager.GetString("str224", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2240() As String
        Get
            Return ResourceManager.GetString("str2240", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2241() As String
        Get
            Return ResourceManager.GetString("str2241", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2242() As String
        Get
            Return ResourceManager.GetString("str2242", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2243() As String
        Get
            Return ResourceManager.GetString("str2243", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2244() As String
        Get
            Return ResourceManager.GetString("str2244", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2245() As String
        Get
            Return ResourceManager.GetString("str2245", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2246() As String
        Get
            Return ResourceManager.GetString("str2246", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2247() As String
        Get
            Return ResourceManager.GetString("str2247", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2248() As String
        Get
            Return ResourceManager.GetString("str2248", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2249() As String
        Get
            Return ResourceManager.GetString("str2249", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str225() As String
        Get
            Return ResourceManager.GetString("str225", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2250() As String
        Get
            Return ResourceManager.GetString("str2250", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2251() As String
        Get
            Return ResourceManager.GetString("str2251", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2252() As String
        Get
            Return ResourceManager.GetString("str2252", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2253() As String
        Get
            Return ResourceManager.GetString("str2253", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2254() As String
        Get
            Return ResourceManager.GetString("str2254", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2255() As String
        Get
            Return ResourceManager.GetString("str2255", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2256() As String
        Get
            Return ResourceManager.GetString("str2256", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2257() As String
        Get
            Return ResourceManager.GetString("str2257", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2258() As String
        Get
            Return ResourceManager.GetString("str2258", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2259() As String
        Get
            Return ResourceManager.GetString("str2259", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str226() As String
        Get
            Return ResourceManager.GetString("str226", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2260() As String
        Get
            Return ResourceManager.GetString("str2260", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2261() As String
        Get
            Return ResourceManager.GetString("str2261", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2262() As String
        Get
            Return ResourceManager.GetString("str2262", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2263() As String
        Get
            Return ResourceManager.GetString("str2263", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2264() As String
        Get
            Return ResourceManager.GetString("str2264", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2265() As String
        Get
            Return ResourceManager.GetString("str2265", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2266() As String
        Get
            Return ResourceManager.GetString("str2266", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2267() As String
        Get
            Return ResourceManager.GetString("str2267", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2268() As String
        Get
            Return ResourceManager.GetString("str2268", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2269() As String
        Get
            Return ResourceManager.GetString("str2269", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str227() As String
        Get
            Return ResourceManager.GetString("str227", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2270() As String
        Get
            Return ResourceManager.GetString("str2270", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2271() As String
        Get
            Return ResourceManager.GetString("str2271", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2272() As String
        Get
            Return ResourceManager.GetString("str2272", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2273() As String
        Get
            Return ResourceManager.GetString("str2273", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2274() As String
        Get
            Return ResourceManager.GetString("str2274", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2275() As String
        Get
            Return ResourceManager.GetString("str2275", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2276() As String
        Get
            Return ResourceManager.GetString("str2276", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2277() As String
        Get
            Return ResourceManager.GetString("str2277", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2278() As String
        Get
            Return ResourceManager.GetString("str2278", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2279() As String
        Get
            Return ResourceManager.GetString("str2279", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str228() As String
        Get
            Return ResourceManager.GetString("str228", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2280() As String
        Get
            Return ResourceManager.GetString("str2280", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2281() As String
        Get
            Return ResourceManager.GetString("str2281", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2282() As String
        Get
            Return ResourceManager.GetString("str2282", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2283() As String
        Get
            Return ResourceManager.GetString("str2283", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2284() As String
        Get
            Return ResourceManager.GetString("str2284", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2285() As String
        Get
            Return ResourceManager.GetString("str2285", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2286() As String
        Get
            Return ResourceManager.GetString("str2286", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2287() As String
        Get
            Return ResourceManager.GetString("str2287", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2288() As String
        Get
            Return ResourceManager.GetString("str2288", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2289() As String
        Get
            Return ResourceManager.GetString("str2289", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str229() As String
        Get
            Return ResourceManager.GetString("str229", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2290() As String
        Get
            Return ResourceManager.GetString("str2290", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2291() As String
        Get
            Return ResourceManager.GetString("str2291", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2292() As String
        Get
            Return ResourceManager.GetString("str2292", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2293() As String
        Get
            Return ResourceManager.GetString("str2293", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2294() As String
        Get
            Return ResourceManager.GetString("str2294", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2295() As String
        Get
            Return ResourceManager.GetString("str2295", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2296() As String
        Get
            Return ResourceManager.GetString("str2296", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2297() As String
        Get
            Return ResourceManager.GetString("str2297", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2298() As String
        Get
            Return ResourceManager.GetString("str2298", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2299() As String
        Get
            Return ResourceManager.GetString("str2299", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str23() As String
        Get
            Return ResourceManager.GetString("str23", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str230() As String
        Get
            Return ResourceManager.GetString("str230", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2300() As String
        Get
            Return ResourceManager.GetString("str2300", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2301() As String
        Get
            Return ResourceManager.GetString("str2301", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2302() As String
        Get
            Return ResourceManager.GetString("str2302", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2303() As String
        Get
            Return ResourceManager.GetString("str2303", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2304() As String
        Get
            Return ResourceManager.GetString("str2304", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2305() As String
        Get
            Return ResourceManager.GetString("str2305", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2306() As String
        Get
            Return ResourceManager.GetString("str2306", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2307() As String
        Get
            Return ResourceManager.GetString("str2307", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2308() As String
        Get
            Return ResourceManager.GetString("str2308", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2309() As String
        Get
            Return ResourceManager.GetString("str2309", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str231() As String
        Get
            Return ResourceManager.GetString("str231", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2310() As String
        Get
            Return ResourceManager.GetString("str2310", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2311() As String
        Get
            Return ResourceManager.GetString("str2311", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2312() As String
        Get
            Return ResourceManager.GetString("str2312", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2313() As String
        Get
            Return ResourceManager.GetString("str2313", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2314() As String
        Get
            Return ResourceManager.GetString("str2314", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2315() As String
        Get
            Return ResourceManager.GetString("str2315", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2316() As String
        Get
            Return ResourceManager.GetString("str2316", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2317() As String
        Get
            Return ResourceManager.GetString("str2317", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2318() As String
        Get
            Return ResourceManager.GetString("str2318", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2319() As String
        Get
            Return ResourceManager.GetString("str2319", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str232() As String
        Get
            Return ResourceManager.GetString("str232", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2320() As String
        Get
            Return ResourceManager.GetString("str2320", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2321() As String
        Get
            Return ResourceManager.GetString("str2321", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2322() As String
        Get
            Return ResourceManager.GetString("str2322", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2323() As String
        Get
            Return ResourceManager.GetString("str2323", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2324() As String
        Get
            Return ResourceManager.GetString("str2324", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2325() As String
        Get
            Return ResourceManager.GetString("str2325", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2326() As String
        Get
            Return ResourceManager.GetString("str2326", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2327() As String
        Get
            Return ResourceManager.GetString("str2327", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2328() As String
        Get
            Return ResourceManager.GetString("str2328", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2329() As String
        Get
            Return ResourceManager.GetString("str2329", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str233() As String
        Get
            Return ResourceManager.GetString("str233", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2330() As String
        Get
            Return ResourceManager.GetString("str2330", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2331() As String
        Get
            Return ResourceManager.GetString("str2331", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2332() As String
        Get
            Return ResourceManager.GetString("str2332", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2333() As String
        Get
            Return ResourceManager.GetString("str2333", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2334() As String
        Get
            Return ResourceManager.GetString("str2334", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2335() As String
        Get
            Return ResourceManager.GetString("str2335", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2336() As String
        Get
            Return ResourceManager.GetString("str2336", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2337() As String
        Get
            Return ResourceManager.GetString("str2337", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2338() As String
        Get
            Return ResourceManager.GetString("str2338", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2339() As String
        Get
            Return ResourceManager.GetString("str2339", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str234() As String
        Get
            Return ResourceManager.GetString("str234", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2340() As String
        Get
            Return ResourceManager.GetString("str2340", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2341() As String
        Get
            Return ResourceManager.GetString("str2341", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2342() As String
        Get
            Return ResourceManager.GetString("str2342", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2343() As String
        Get
            Return ResourceManager.GetString("str2343", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2344() As String
        Get
            Return ResourceManager.GetString("str2344", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2345() As String
        Get
            Return ResourceManager.GetString("str2345", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2346() As String
        Get
            Return ResourceManager.GetString("str2346", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2347() As String
        Get
            Return ResourceManager.GetString("str2347", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2348() As String
        Get
            Return ResourceManager.GetString("str2348", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2349() As String
        Get
            Return ResourceManager.GetString("str2349", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str235() As String
        Get
            Return ResourceManager.GetString("str235", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2350() As String
        Get
            Return ResourceManager.GetString("str2350", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2351() As String
        Get
            Return ResourceManager.GetString("str2351", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2352() As String
        Get
            Return ResourceManager.GetString("str2352", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2353() As String
        Get
            Return ResourceManager.GetString("str2353", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2354() As String
        Get
            Return ResourceManager.GetString("str2354", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2355() As String
        Get
            Return ResourceManager.GetString("str2355", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2356() As String
        Get
            Return ResourceManager.GetString("str2356", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2357() As String
        Get
            Return ResourceManager.GetString("str2357", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2358() As String
        Get
            Return ResourceManager.GetString("str2358", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2359() As String
        Get
            Return ResourceManager.GetString("str2359", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str236() As String
        Get
            Return ResourceManager.GetString("str236", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2360() As String
        Get
            Return ResourceManager.GetString("str2360", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2361() As String
        Get
            Return ResourceManager.GetString("str2361", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2362() As String
        Get
            Return ResourceManager.GetString("str2362", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2363() As String
        Get
            Return ResourceManager.GetString("str2363", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2364() As String
        Get
            Return ResourceManager.GetString("str2364", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2365() As String
        Get
            Return ResourceManager.GetString("str2365", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2366() As String
        Get
            Return ResourceManager.GetString("str2366", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2367() As String
        Get
            Return ResourceManager.GetString("str2367", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2368() As String
        Get
            Return ResourceManager.GetString("str2368", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2369() As String
        Get
            Return ResourceManager.GetString("str2369", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str237() As String
        Get
            Return ResourceManager.GetString("str237", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2370() As String
        Get
            Return ResourceManager.GetString("str2370", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2371() As String
        Get
            Return ResourceManager.GetString("str2371", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2372() As String
        Get
            Return ResourceManager.GetString("str2372", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2373() As String
        Get
            Return ResourceManager.GetString("str2373", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2374() As String
        Get
            Return ResourceManager.GetString("str2374", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2375() As String
        Get
            Return ResourceManager.GetString("str2375", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2376() As String
        Get
            Return ResourceManager.GetString("str2376", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2377() As String
        Get
            Return ResourceManager.GetString("str2377", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2378() As String
        Get
            Return ResourceManager.GetString("str2378", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2379() As String
        Get
            Return ResourceManager.GetString("str2379", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str238() As String
        Get
            Return ResourceManager.GetString("str238", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2380() As String
        Get
            Return ResourceManager.GetString("str2380", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2381() As String
        Get
            Return ResourceManager.GetString("str2381", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2382() As String
        Get
            Return ResourceManager.GetString("str2382", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2383() As String
        Get
            Return ResourceManager.GetString("str2383", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2384() As String
        Get
            Return ResourceManager.GetString("str2384", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2385() As String
        Get
            Return ResourceManager.GetString("str2385", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2386() As String
        Get
            Return ResourceManager.GetString("str2386", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2387() As String
        Get
            Return ResourceManager.GetString("str2387", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2388() As String
        Get
            Return ResourceManager.GetString("str2388", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2389() As String
        Get
            Return ResourceManager.GetString("str2389", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str239() As String
        Get
            Return ResourceManager.GetString("str239", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2390() As String
        Get
            Return ResourceManager.GetString("str2390", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2391() As String
        Get
            Return ResourceManager.GetString("str2391", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2392() As String
        Get
            Return ResourceManager.GetString("str2392", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2393() As String
        Get
            Return ResourceManager.GetString("str2393", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2394() As String
        Get
            Return ResourceManager.GetString("str2394", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2395() As String
        Get
            Return ResourceManager.GetString("str2395", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2396() As String
        Get
            Return ResourceManager.GetString("str2396", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2397() As String
        Get
            Return ResourceManager.GetString("str2397", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2398() As String
        Get
            Return ResourceManager.GetString("str2398", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2399() As String
        Get
            Return ResourceManager.GetString("str2399", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str24() As String
        Get
            Return ResourceManager.GetString("str24", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str240() As String
        Get
            Return ResourceManager.GetString("str240", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2400() As String
        Get
            Return ResourceManager.GetString("str2400", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2405() As String
        Get
            Return ResourceManager.GetString("str2405", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2406() As String
        Get
            Return ResourceManager.GetString("str2406", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str241() As String
        Get
            Return ResourceManager.GetString("str241", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str242() As String
        Get
            Return ResourceManager.GetString("str242", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str243() As String
        Get
            Return ResourceManager.GetString("str243", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str244() As String
        Get
            Return ResourceManager.GetString("str244", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str245() As String
        Get
            Return ResourceManager.GetString("str245", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2450() As String
        Get
            Return ResourceManager.GetString("str2450", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2451() As String
        Get
            Return ResourceManager.GetString("str2451", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2452() As String
        Get
            Return ResourceManager.GetString("str2452", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2453() As String
        Get
            Return ResourceManager.GetString("str2453", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2454() As String
        Get
            Return ResourceManager.GetString("str2454", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2455() As String
        Get
            Return ResourceManager.GetString("str2455", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2456() As String
        Get
            Return ResourceManager.GetString("str2456", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2457() As String
        Get
            Return ResourceManager.GetString("str2457", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2458() As String
        Get
            Return ResourceManager.GetString("str2458", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2459() As String
        Get
            Return ResourceManager.GetString("str2459", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str246() As String
        Get
            Return ResourceManager.GetString("str246", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2460() As String
        Get
            Return ResourceManager.GetString("str2460", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2461() As String
        Get
            Return ResourceManager.GetString("str2461", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2462() As String
        Get
            Return ResourceManager.GetString("str2462", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2463() As String
        Get
            Return ResourceManager.GetString("str2463", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2464() As String
        Get
            Return ResourceManager.GetString("str2464", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2465() As String
        Get
            Return ResourceManager.GetString("str2465", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2466() As String
        Get
            Return ResourceManager.GetString("str2466", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2467() As String
        Get
            Return ResourceManager.GetString("str2467", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2468() As String
        Get
            Return ResourceManager.GetString("str2468", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2469() As String
        Get
            Return ResourceManager.GetString("str2469", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str247() As String
        Get
            Return ResourceManager.GetString("str247", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2470() As String
        Get
            Return ResourceManager.GetString("str2470", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2471() As String
        Get
            Return ResourceManager.GetString("str2471", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2472() As String
        Get
            Return ResourceManager.GetString("str2472", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2473() As String
        Get
            Return ResourceManager.GetString("str2473", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2474() As String
        Get
            Return ResourceManager.GetString("str2474", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2475() As String
        Get
            Return ResourceManager.GetString("str2475", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2476() As String
        Get
            Return ResourceManager.GetString("str2476", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2477() As String
        Get
            Return ResourceManager.GetString("str2477", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2478() As String
        Get
            Return ResourceManager.GetString("str2478", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2479() As String
        Get
            Return ResourceManager.GetString("str2479", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str248() As String
        Get
            Return ResourceManager.GetString("str248", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2480() As String
        Get
            Return ResourceManager.GetString("str2480", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2481() As String
        Get
            Return ResourceManager.GetString("str2481", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2482() As String
        Get
            Return ResourceManager.GetString("str2482", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2483() As String
        Get
            Return ResourceManager.GetString("str2483", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2484() As String
        Get
            Return ResourceManager.GetString("str2484", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2485() As String
        Get
            Return ResourceManager.GetString("str2485", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2486() As String
        Get
            Return ResourceManager.GetString("str2486", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2487() As String
        Get
            Return ResourceManager.GetString("str2487", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2488() As String
        Get
            Return ResourceManager.GetString("str2488", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2489() As String
        Get
            Return ResourceManager.GetString("str2489", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str249() As String
        Get
            Return ResourceManager.GetString("str249", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2490() As String
        Get
            Return ResourceManager.GetString("str2490", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2491() As String
        Get
            Return ResourceManager.GetString("str2491", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2492() As String
        Get
            Return ResourceManager.GetString("str2492", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2493() As String
        Get
            Return ResourceManager.GetString("str2493", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2494() As String
        Get
            Return ResourceManager.GetString("str2494", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2495() As String
        Get
            Return ResourceManager.GetString("str2495", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2496() As String
        Get
            Return ResourceManager.GetString("str2496", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2497() As String
        Get
            Return ResourceManager.GetString("str2497", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2498() As String
        Get
            Return ResourceManager.GetString("str2498", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2499() As String
        Get
            Return ResourceManager.GetString("str2499", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str25() As String
        Get
            Return ResourceManager.GetString("str25", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str250() As String
        Get
            Return ResourceManager.GetString("str250", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2500() As String
        Get
            Return ResourceManager.GetString("str2500", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2501() As String
        Get
            Return ResourceManager.GetString("str2501", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2502() As String
        Get
            Return ResourceManager.GetString("str2502", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2503() As String
        Get
            Return ResourceManager.GetString("str2503", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2504() As String
        Get
            Return ResourceManager.GetString("str2504", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2505() As String
        Get
            Return ResourceManager.GetString("str2505", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2506() As String
        Get
            Return ResourceManager.GetString("str2506", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2507() As String
        Get
            Return ResourceManager.GetString("str2507", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2508() As String
        Get
            Return ResourceManager.GetString("str2508", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2509() As String
        Get
            Return ResourceManager.GetString("str2509", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str251() As String
        Get
            Return ResourceManager.GetString("str251", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2510() As String
        Get
            Return ResourceManager.GetString("str2510", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2511() As String
        Get
            Return ResourceManager.GetString("str2511", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2512() As String
        Get
            Return ResourceManager.GetString("str2512", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2513() As String
        Get
            Return ResourceManager.GetString("str2513", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2514() As String
        Get
            Return ResourceManager.GetString("str2514", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2515() As String
        Get
            Return ResourceManager.GetString("str2515", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2516() As String
        Get
            Return ResourceManager.GetString("str2516", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2517() As String
        Get
            Return ResourceManager.GetString("str2517", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2518() As String
        Get
            Return ResourceManager.GetString("str2518", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2519() As String
        Get
            Return ResourceManager.GetString("str2519", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str252() As String
        Get
            Return ResourceManager.GetString("str252", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2520() As String
        Get
            Return ResourceManager.GetString("str2520", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2521() As String
        Get
            Return ResourceManager.GetString("str2521", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2522() As String
        Get
            Return ResourceManager.GetString("str2522", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2523() As String
        Get
            Return ResourceManager.GetString("str2523", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2524() As String
        Get
            Return ResourceManager.GetString("str2524", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2525() As String
        Get
            Return ResourceManager.GetString("str2525", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2527() As String
        Get
            Return ResourceManager.GetString("str2527", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2528() As String
        Get
            Return ResourceManager.GetString("str2528", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2529() As String
        Get
            Return ResourceManager.GetString("str2529", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str253() As String
        Get
            Return ResourceManager.GetString("str253", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2530() As String
        Get
            Return ResourceManager.GetString("str2530", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2531() As String
        Get
            Return ResourceManager.GetString("str2531", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2532() As String
        Get
            Return ResourceManager.GetString("str2532", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2533() As String
        Get
            Return ResourceManager.GetString("str2533", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2534() As String
        Get
            Return ResourceManager.GetString("str2534", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2535() As String
        Get
            Return ResourceManager.GetString("str2535", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property str2536() As String
        Get
            Return ResourceManager.GetString("str2536", resourceCulture)
        End Get
    End Property
End Class
