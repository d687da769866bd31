Option Strict On
Option Explicit On

Partial Public Class ProjectResources

    Public Shared ReadOnly Property str160() As String
        Get
            Return ResourceManager.GetString("str160", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str161() As String
        Get
            Return ResourceManager.GetString("str161", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str162() As String
        Get
            Return ResourceManager.GetString("str162", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str163() As String
        Get
            Return ResourceManager.GetString("str163", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str164() As String
        Get
            Return ResourceManager.GetString("str164", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str165() As String
        Get
            Return ResourceManager.GetString("str165", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str166() As String
        Get
            Return ResourceManager.GetString("str166", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str167() As String
        Get
            Return ResourceManager.GetString("str167", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str168() As String
        Get
            Return ResourceManager.GetString("str168", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str169() As String
        Get
            Return ResourceManager.GetString("str169", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str17() As String
        Get
            Return ResourceManager.GetString("str17", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str170() As String
        Get
            Return ResourceManager.GetString("str170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1700() As String
        Get
            Return ResourceManager.GetString("str1700", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1701() As String
        Get
            Return ResourceManager.GetString("str1701", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1702() As String
        Get
            Return ResourceManager.GetString("str1702", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1703() As String
        Get
            Return ResourceManager.GetString("str1703", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1704() As String
        Get
            Return ResourceManager.GetString("str1704", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1705() As String
        Get
            Return ResourceManager.GetString("str1705", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1706() As String
        Get
            Return ResourceManager.GetString("str1706", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1707() As String
        Get
            Return ResourceManager.GetString("str1707", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1708() As String
        Get
            Return ResourceManager.GetString("str1708", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1709() As String
        Get
            Return ResourceManager.GetString("str1709", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str171() As String
        Get
            Return ResourceManager.GetString("str171", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1710() As String
        Get
            Return ResourceManager.GetString("str1710", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1711() As String
        Get
            Return ResourceManager.GetString("str1711", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1712() As String
        Get
            Return ResourceManager.GetString("str1712", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1713() As String
        Get
            Return ResourceManager.GetString("str1713", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1714() As String
        Get
            Return ResourceManager.GetString("str1714", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str172() As String
        Get
            Return ResourceManager.GetString("str172", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str173() As String
        Get
            Return ResourceManager.GetString("str173", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str174() As String
        Get
            Return ResourceManager.GetString("str174", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str175() As String
        Get
            Return ResourceManager.GetString("str175", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1750() As String
        Get
            Return ResourceManager.GetString("str1750", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1751() As String
        Get
            Return ResourceManager.GetString("str1751", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1752() As String
        Get
            Return ResourceManager.GetString("str1752", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1753() As String
        Get
            Return ResourceManager.GetString("str1753", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1754() As String
        Get
            Return ResourceManager.GetString("str1754", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1755() As String
        Get
            Return ResourceManager.GetString("str1755", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1756() As String
        Get
            Return ResourceManager.GetString("str1756", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1757() As String
        Get
            Return ResourceManager.GetString("str1757", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1758() As String
        Get
            Return ResourceManager.GetString("str1758", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str176() As String
        Get
            Return ResourceManager.GetString("str176", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str177() As String
        Get
            Return ResourceManager.GetString("str177", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str178() As String
        Get
            Return ResourceManager.GetString("str178", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1780() As String
        Get
            Return ResourceManager.GetString("str1780", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1781() As String
        Get
            Return ResourceManager.GetString("str1781", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1782() As String
        Get
            Return ResourceManager.GetString("str1782", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1783() As String
        Get
            Return ResourceManager.GetString("str1783", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str179() As String
        Get
            Return ResourceManager.GetString("str179", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1790() As String
        Get
            Return ResourceManager.GetString("str1790", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1791() As String
        Get
            Return ResourceManager.GetString("str1791", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1792() As String
        Get
            Return ResourceManager.GetString("str1792", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1793() As String
        Get
            Return ResourceManager.GetString("str1793", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1794() As String
        Get
            Return ResourceManager.GetString("str1794", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1795() As String
        Get
            Return ResourceManager.GetString("str1795", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1796() As String
        Get
            Return ResourceManager.GetString("str1796", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1797() As String
        Get
            Return ResourceManager.GetString("str1797", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1798() As String
        Get
            Return ResourceManager.GetString("str1798", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1799() As String
        Get
            Return ResourceManager.GetString("str1799", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str18() As String
        Get
            Return ResourceManager.GetString("str18", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str180() As String
        Get
            Return ResourceManager.GetString("str180", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1800() As String
        Get
            Return ResourceManager.GetString("str1800", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1801() As String
        Get
            Return ResourceManager.GetString("str1801", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1802() As String
        Get
            Return ResourceManager.GetString("str1802", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1803() As String
        Get
            Return ResourceManager.GetString("str1803", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1804() As String
        Get
            Return ResourceManager.GetString("str1804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1805() As String
        Get
            Return ResourceManager.GetString("str1805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1806() As String
        Get
            Return ResourceManager.GetString("str1806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1807() As String
        Get
            Return ResourceManager.GetString("str1807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1808() As String
        Get
            Return ResourceManager.GetString("str1808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1809() As String
        Get
            Return ResourceManager.GetString("str1809", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str181() As String
        Get
            Return ResourceManager.GetString("str181", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1810() As String
        Get
            Return ResourceManager.GetString("str1810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1811() As String
        Get
            Return ResourceManager.GetString("str1811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1812() As String
        Get
            Return ResourceManager.GetString("str1812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1813() As String
        Get
            Return ResourceManager.GetString("str1813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1814() As String
        Get
            Return ResourceManager.GetString("str1814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1815() As String
        Get
            Return ResourceManager.GetString("str1815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1816() As String
        Get
            Return ResourceManager.GetString("str1816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1817() As String
        Get
            Return ResourceManager.GetString("str1817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1818() As String
        Get
            Return ResourceManager.GetString("str1818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1819() As String
        Get
            Return ResourceManager.GetString("str1819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str182() As String
        Get
            Return ResourceManager.GetString("str182", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1820() As String
        Get
            Return ResourceManager.GetString("str1820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1821() As String
        Get
            Return ResourceManager.GetString("str1821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1822() As String
        Get
            Return ResourceManager.GetString("str1822", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1823() As String
        Get
            Return ResourceManager.GetString("str1823", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1824() As String
        Get
            Return ResourceManager.GetString("str1824", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1826() As String
        Get
            Return ResourceManager.GetString("str1826", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1827() As String
        Get
            Return ResourceManager.GetString("str1827", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1828() As String
        Get
            Return ResourceManager.GetString("str1828", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1829() As String
        Get
            Return ResourceManager.GetString("str1829", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str183() As String
        Get
            Return ResourceManager.GetString("str183", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1830() As String
        Get
            Return ResourceManager.GetString("str1830", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1831() As String
        Get
            Return ResourceManager.GetString("str1831", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1832() As String
        Get
            Return ResourceManager.GetString("str1832", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1833() As String
        Get
            Return ResourceManager.GetString("str1833", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1834() As String
        Get
            Return ResourceManager.GetString("str1834", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1835() As String
        Get
            Return ResourceManager.GetString("str1835", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1836() As String
        Get
            Return ResourceManager.GetString("str1836", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1837() As String
        Get
            Return ResourceManager.GetString("str1837", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1838() As String
        Get
            Return ResourceManager.GetString("str1838", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1839() As String
        Get
            Return ResourceManager.GetString("str1839", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str184() As String
        Get
            Return ResourceManager.GetString("str184", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1840() As String
        Get
            Return ResourceManager.GetString("str1840", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1841() As String
        Get
            Return ResourceManager.GetString("str1841", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1842() As String
        Get
            Return ResourceManager.GetString("str1842", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str185() As String
        Get
            Return ResourceManager.GetString("str185", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1850() As String
        Get
            Return ResourceManager.GetString("str1850", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1851() As String
        Get
            Return ResourceManager.GetString("str1851", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1852() As String
        Get
            Return ResourceManager.GetString("str1852", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1853() As String
        Get
            Return ResourceManager.GetString("str1853", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1854() As String
        Get
            Return ResourceManager.GetString("str1854", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1855() As String
        Get
            Return ResourceManager.GetString("str1855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1856() As String
        Get
            Return ResourceManager.GetString("str1856", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1857() As String
        Get
            Return ResourceManager.GetString("str1857", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1858() As String
        Get
            Return ResourceManager.GetString("str1858", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1859() As String
        Get
            Return ResourceManager.GetString("str1859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str186() As String
        Get
            Return ResourceManager.GetString("str186", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1860() As String
        Get
            Return ResourceManager.GetString("str1860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1861() As String
        Get
            Return ResourceManager.GetString("str1861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1862() As String
        Get
            Return ResourceManager.GetString("str1862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1863() As String
        Get
            Return ResourceManager.GetString("str1863", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1864() As String
        Get
            Return ResourceManager.GetString("str1864", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1865() As String
        Get
            Return ResourceManager.GetString("str1865", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1866() As String
        Get
            Return ResourceManager.GetString("str1866", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1867() As String
        Get
            Return ResourceManager.GetString("str1867", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1868() As String
        Get
            Return ResourceManager.GetString("str1868", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1869() As String
        Get
            Return ResourceManager.GetString("str1869", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str187() As String
        Get
            Return ResourceManager.GetString("str187", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1870() As String
        Get
            Return ResourceManager.GetString("str1870", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1871() As String
        Get
            Return ResourceManager.GetString("str1871", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1872() As String
        Get
            Return ResourceManager.GetString("str1872", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1873() As String
        Get
            Return ResourceManager.GetString("str1873", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1874() As String
        Get
            Return ResourceManager.GetString("str1874", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1875() As String
        Get
            Return ResourceManager.GetString("str1875", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1876() As String
        Get
            Return ResourceManager.GetString("str1876", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1877() As String
        Get
            Return ResourceManager.GetString("str1877", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1878() As String
        Get
            Return ResourceManager.GetString("str1878", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1879() As String
        Get
            Return ResourceManager.GetString("str1879", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str188() As String
        Get
            Return ResourceManager.GetString("str188", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str189() As String
        Get
            Return ResourceManager.GetString("str189", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str19() As String
        Get
            Return ResourceManager.GetString("str19", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str190() As String
        Get
            Return ResourceManager.GetString("str190", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str191() As String
        Get
            Return ResourceManager.GetString("str191", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str192() As String
        Get
            Return ResourceManager.GetString("str192", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str193() As String
        Get
            Return ResourceManager.GetString("str193", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str194() As String
        Get
            Return ResourceManager.GetString("str194", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str195() As String
        Get
            Return ResourceManager.GetString("str195", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1950() As String
        Get
            Return ResourceManager.GetString("str1950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1951() As String
        Get
            Return ResourceManager.GetString("str1951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1952() As String
        Get
            Return ResourceManager.GetString("str1952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1953() As String
        Get
            Return ResourceManager.GetString("str1953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1954() As String
        Get
            Return ResourceManager.GetString("str1954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str1955() As String
        Get
            Return ResourceManager.GetString("str1955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str196() As String
        Get
            Return ResourceManager.GetString("str196", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str197() As String
        Get
            Return ResourceManager.GetString("str197", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str198() As String
        Get
            Return ResourceManager.GetString("str198", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str199() As String
        Get
            Return ResourceManager.GetString("str199", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2() As String
        Get
            Return ResourceManager.GetString("str2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str20() As String
        Get
            Return ResourceManager.GetString("str20", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str200() As String
        Get
            Return ResourceManager.GetString("str200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2000() As String
        Get
            Return ResourceManager.GetString("str2000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2001() As String
        Get
            Return ResourceManager.GetString("str2001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2002() As String
        Get
            Return ResourceManager.GetString("str2002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2003() As String
        Get
            Return ResourceManager.GetString("str2003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2004() As String
        Get
            Return ResourceManager.GetString("str2004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2005() As String
        Get
            Return ResourceManager.GetString("str2005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2006() As String
        Get
            Return ResourceManager.GetString("str2006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2007() As String
        Get
            Return ResourceManager.GetString("str2007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2008() As String
        Get
            Return ResourceManager.GetString("str2008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2009() As String
        Get
            Return ResourceManager.GetString("str2009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str201() As String
        Get
            Return ResourceManager.GetString("str201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2010() As String
        Get
            Return ResourceManager.GetString("str2010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2011() As String
        Get
            Return ResourceManager.GetString("str2011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2012() As String
        Get
            Return ResourceManager.GetString("str2012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2013() As String
        Get
            Return ResourceManager.GetString("str2013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2014() As String
        Get
            Return ResourceManager.GetString("str2014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2015() As String
        Get
            Return ResourceManager.GetString("str2015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2016() As String
        Get
            Return ResourceManager.GetString("str2016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2017() As String
        Get
            Return ResourceManager.GetString("str2017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2018() As String
        Get
            Return ResourceManager.GetString("str2018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2019() As String
        Get
            Return ResourceManager.GetString("str2019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str202() As String
        Get
            Return ResourceManager.GetString("str202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2020() As String
        Get
            Return ResourceManager.GetString("str2020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2021() As String
        Get
            Return ResourceManager.GetString("str2021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2022() As String
        Get
            Return ResourceManager.GetString("str2022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2023() As String
        Get
            Return ResourceManager.GetString("str2023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2024() As String
        Get
            Return ResourceManager.GetString("str2024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2025() As String
        Get
            Return ResourceManager.GetString("str2025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2026() As String
        Get
            Return ResourceManager.GetString("str2026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str203() As String
        Get
            Return ResourceManager.GetString("str203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2030() As String
        Get
            Return ResourceManager.GetString("str2030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2031() As String
        Get
            Return ResourceManager.GetString("str2031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2032() As String
        Get
            Return ResourceManager.GetString("str2032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2033() As String
        Get
            Return ResourceManager.GetString("str2033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2034() As String
        Get
            Return ResourceManager.GetString("str2034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2035() As String
        Get
            Return ResourceManager.GetString("str2035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2036() As String
        Get
            Return ResourceManager.GetString("str2036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2037() As String
        Get
            Return ResourceManager.GetString("str2037", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2038() As String
        Get
            Return ResourceManager.GetString("str2038", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str204() As String
        Get
            Return ResourceManager.GetString("str204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2040() As String
        Get
            Return ResourceManager.GetString("str2040", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2041() As String
        Get
            Return ResourceManager.GetString("str2041", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2042() As String
        Get
            Return ResourceManager.GetString("str2042", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2043() As String
        Get
            Return ResourceManager.GetString("str2043", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2044() As String
        Get
            Return ResourceManager.GetString("str2044", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2045() As String
        Get
            Return ResourceManager.GetString("str2045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2046() As String
        Get
            Return ResourceManager.GetString("str2046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str205() As String
        Get
            Return ResourceManager.GetString("str205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str206() As String
        Get
            Return ResourceManager.GetString("str206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2060() As String
        Get
            Return ResourceManager.GetString("str2060", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2061() As String
        Get
            Return ResourceManager.GetString("str2061", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2062() As String
        Get
            Return ResourceManager.GetString("str2062", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2063() As String
        Get
            Return ResourceManager.GetString("str2063", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2064() As String
        Get
            Return ResourceManager.GetString("str2064", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2065() As String
        Get
            Return ResourceManager.GetString("str2065", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2067() As String
        Get
            Return ResourceManager.GetString("str2067", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2068() As String
        Get
            Return ResourceManager.GetString("str2068", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2069() As String
        Get
            Return ResourceManager.GetString("str2069", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str207() As String
        Get
            Return ResourceManager.GetString("str207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2070() As String
        Get
            Return ResourceManager.GetString("str2070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2071() As String
        Get
            Return ResourceManager.GetString("str2071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2072() As String
        Get
            Return ResourceManager.GetString("str2072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2073() As String
        Get
            Return ResourceManager.GetString("str2073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2074() As String
        Get
            Return ResourceManager.GetString("str2074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2075() As String
        Get
            Return ResourceManager.GetString("str2075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2076() As String
        Get
            Return ResourceManager.GetString("str2076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2077() As String
        Get
            Return ResourceManager.GetString("str2077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2078() As String
        Get
            Return ResourceManager.GetString("str2078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str208() As String
        Get
            Return ResourceManager.GetString("str208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str209() As String
        Get
            Return ResourceManager.GetString("str209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str21() As String
        Get
            Return ResourceManager.GetString("str21", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str210() As String
        Get
            Return ResourceManager.GetString("str210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2100() As String
        Get
            Return ResourceManager.GetString("str2100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2101() As String
        Get
            Return ResourceManager.GetString("str2101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2102() As String
        Get
            Return ResourceManager.GetString("str2102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2103() As String
        Get
            Return ResourceManager.GetString("str2103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2104() As String
        Get
            Return ResourceManager.GetString("str2104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2105() As String
        Get
            Return ResourceManager.GetString("str2105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2106() As String
        Get
            Return ResourceManager.GetString("str2106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2107() As String
        Get
            Return ResourceManager.GetString("str2107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2108() As String
        Get
            Return ResourceManager.GetString("str2108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2109() As String
        Get
            Return ResourceManager.GetString("str2109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str211() As String
        Get
            Return ResourceManager.GetString("str211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2110() As String
        Get
            Return ResourceManager.GetString("str2110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2111() As String
        Get
            Return ResourceManager.GetString("str2111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2112() As String
        Get
            Return ResourceManager.GetString("str2112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2113() As String
        Get
            Return ResourceManager.GetString("str2113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2114() As String
        Get
            Return ResourceManager.GetString("str2114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2115() As String
        Get
            Return ResourceManager.GetString("str2115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2116() As String
        Get
            Return ResourceManager.GetString("str2116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2117() As String
        Get
            Return ResourceManager.GetString("str2117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2118() As String
        Get
            Return ResourceManager.GetString("str2118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str212() As String
        Get
            Return ResourceManager.GetString("str212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str213() As String
        Get
            Return ResourceManager.GetString("str213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str214() As String
        Get
            Return ResourceManager.GetString("str214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str215() As String
        Get
            Return ResourceManager.GetString("str215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str216() As String
        Get
            Return ResourceManager.GetString("str216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str217() As String
        Get
            Return ResourceManager.GetString("str217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str218() As String
        Get
            Return ResourceManager.GetString("str218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str219() As String
        Get
            Return ResourceManager.GetString("str219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str22() As String
        Get
            Return ResourceManager.GetString("str22", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str220() As String
        Get
            Return ResourceManager.GetString("str220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2200() As String
        Get
            Return ResourceManager.GetString("str2200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2201() As String
        Get
            Return ResourceManager.GetString("str2201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2202() As String
        Get
            Return ResourceManager.GetString("str2202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2203() As String
        Get
            Return ResourceManager.GetString("str2203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2204() As String
        Get
            Return ResourceManager.GetString("str2204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2205() As String
        Get
            Return ResourceManager.GetString("str2205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2206() As String
        Get
            Return ResourceManager.GetString("str2206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2207() As String
        Get
            Return ResourceManager.GetString("str2207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2208() As String
        Get
            Return ResourceManager.GetString("str2208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2209() As String
        Get
            Return ResourceManager.GetString("str2209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str221() As String
        Get
            Return ResourceManager.GetString("str221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2210() As String
        Get
            Return ResourceManager.GetString("str2210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2211() As String
        Get
            Return ResourceManager.GetString("str2211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2212() As String
        Get
            Return ResourceManager.GetString("str2212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2213() As String
        Get
            Return ResourceManager.GetString("str2213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2214() As String
        Get
            Return ResourceManager.GetString("str2214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2215() As String
        Get
            Return ResourceManager.GetString("str2215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2216() As String
        Get
            Return ResourceManager.GetString("str2216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2217() As String
        Get
            Return ResourceManager.GetString("str2217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2218() As String
        Get
            Return ResourceManager.GetString("str2218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2219() As String
        Get
            Return ResourceManager.GetString("str2219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str222() As String
        Get
            Return ResourceManager.GetString("str222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2220() As String
        Get
            Return ResourceManager.GetString("str2220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2221() As String
        Get
            Return ResourceManager.GetString("str2221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2222() As String
        Get
            Return ResourceManager.GetString("str2222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2223() As String
        Get
            Return ResourceManager.GetString("str2223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2224() As String
        Get
            Return ResourceManager.GetString("str2224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2225() As String
        Get
            Return ResourceManager.GetString("str2225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2226() As String
        Get
            Return ResourceManager.GetString("str2226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2227() As String
        Get
            Return ResourceManager.GetString("str2227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str2228() As String
        Get
            Return ResourceManager.GetString("str2228", resourceCulture)
        End Get
    End Property
End Class
