using iTextSharp.text;
using iTextSharp.text.pdf;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The colours, page size and table spacing of the instruction PDF reports under the names the
    /// reports use; the served iTextSharp (iTextSharp.LGPLv2.Core) names them otherwise.
    /// </summary>
    internal static class PdfReportNames
    {
        extension(BaseColor)
        {
            public static BaseColor BLACK => new BaseColor(0, 0, 0);
            public static BaseColor WHITE => new BaseColor(255, 255, 255);
            public static BaseColor GRAY => new BaseColor(128, 128, 128);
            public static BaseColor LIGHT_GRAY => new BaseColor(192, 192, 192);
            public static BaseColor BLUE => new BaseColor(0, 0, 255);
            public static BaseColor RED => new BaseColor(255, 0, 0);
        }

        extension(PageSize)
        {
            public static Rectangle LEDGER => PageSize.Ledger;
        }

        extension(PdfPTable table)
        {
            /// <summary>The space above the table.</summary>
            public float PaddingTop { get => table.SpacingBefore; set => table.SpacingBefore = value; }
        }
    }
}
