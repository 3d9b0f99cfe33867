// Stand-in for Word's interop assembly (Word is a host program that does not run here):
// the enumerations that the project names, with Word's documented values.
namespace Microsoft.Office.Interop.Word
{
    public enum WdCollapseDirection { wdCollapseEnd = 0, wdCollapseStart = 1 }

    public enum WdFindWrap { wdFindStop = 0, wdFindContinue = 1, wdFindAsk = 2 }

    public enum WdInformation
    {
        wdHorizontalPositionRelativeToPage = 5,
        wdFirstCharacterLineNumber = 10,
        wdWithInTable = 12,
    }

    public enum WdOutlineLevel
    {
        wdOutlineLevel1 = 1, wdOutlineLevel2, wdOutlineLevel3, wdOutlineLevel4, wdOutlineLevel5,
        wdOutlineLevel6, wdOutlineLevel7, wdOutlineLevel8, wdOutlineLevel9, wdOutlineLevelBodyText,
    }

    public enum WdParagraphAlignment
    {
        wdAlignParagraphLeft = 0, wdAlignParagraphCenter = 1, wdAlignParagraphRight = 2, wdAlignParagraphJustify = 3,
    }

    public enum WdStatistic { wdStatisticLines = 1 }

    public enum WdUnits { wdWindow = 11 }
}
