// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): the enumerations the report designers and code use.
using System;

namespace DataDynamics.ActiveReports
{
    public enum BorderLineStyle { None = 0, Solid = 1, Dash = 2, Dot = 3, DashDot = 4, DashDotDot = 5, Double = 6, ThickSolid = 7, ThickDash = 8, ThickDot = 9, ThickDashDot = 10, ThickDashDotDot = 11, ThickDouble = 12, Thin = 13 }

    public enum LineStyle { Transparent = 0, Solid = 1, Dash = 2, Dot = 3, DashDot = 4, DashDotDot = 5, Double = 6 }

    public enum TextAlignment { Left = 0, Right = 1, Center = 2, Justify = 3 }

    public enum VerticalTextAlignment { Top = 0, Middle = 1, Bottom = 2 }

    /// <summary>What the engine does after a section's Format event: print it, move the layout on, fetch the next record.</summary>
    [Flags]
    // Skip and ClearLayout (007's rptPatientInfo): the pass neither prints, moves nor goes on to the next record.
    public enum LayoutAction { Skip = 0, MoveLayout = 1, NextRecord = 2, PrintSection = 4, ClearLayout = 8 }

    public enum SizeModes { Clip = 0, Stretch = 1, Zoom = 2 }

    public enum PictureAlignment { TopLeft = 0, TopRight = 1, Center = 2, BottomLeft = 3, BottomRight = 4 }

    public enum ShapeType { Rectangle = 0, Ellipse = 1, RoundRect = 2 }

    public enum SummaryType { None = 0, GrandTotal = 1, SubTotal = 2, PageTotal = 3, PageCount = 4 }

    public enum SummaryRunning { None = 0, Group = 1, All = 2 }

    public enum SummaryFunc { Sum = 0, Avg = 1, Count = 2, Min = 3, Max = 4, Var = 5, VarP = 6, StdDev = 7, StdDevP = 8, DSum = 9, DAvg = 10, DCount = 11, DMin = 12, DMax = 13, DVar = 14, DVarP = 15, DStdDev = 16, DStdDevP = 17 }

    public enum NewPage { None = 0, Before = 1, After = 2, BeforeAfter = 3 }

    public enum GroupKeepTogether { None = 0, FirstDetail = 1, All = 2 }

    public enum RepeatStyle { None = 0, OnPage = 1, OnColumn = 2, All = 3, OnPageIncludeNoDetail = 4 }

    public enum ColumnDirection { DownAcross = 0, AcrossDown = 1 }

    public enum BarCodeStyle { None = 0, ANSI3of9 = 1, ANSIExtended3of9 = 2, Code_2_of_5 = 3, Interleaved_2_of_5 = 4, Code_25_mat = 5, Code39 = 6, Extended_Code39 = 7, Code_128_A = 8, Code_128_B = 9, Code_128_C = 10, Code_128auto = 11, Code_93 = 12, Code93x = 13, MSI = 14, PostNet = 15, Codabar = 16, EAN_8 = 17, EAN_13 = 18, UPC_A = 19, UPC_E0 = 20, UPC_E1 = 21, RM4SCC = 22, UCCEAN128 = 23, QRCode = 24, Code39x = 25 }

    public enum BarCodeDirection { LeftToRight = 0, RightToLeft = 1, TopToBottom = 2, BottomToTop = 3 }

    public enum BarCodeCaptionPosition { None = 0, Above = 1, Below = 2 }

    public enum CheckAlignment { TopLeft = 0, TopCenter = 1, TopRight = 2, MiddleLeft = 3, MiddleCenter = 4, MiddleRight = 5, BottomLeft = 6, BottomCenter = 7, BottomRight = 8 }

    public enum SectionType { ReportHeader = 0, ReportFooter = 1, PageHeader = 2, PageFooter = 3, GroupHeader = 4, GroupFooter = 5, Detail = 6 }
}
