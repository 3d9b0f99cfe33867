// Stand-in for Word's interop assembly (Word is a host program that does not run here):
// ranges and what they hold, answered from the document's text, marks, items and plain layout.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Word
{
    public class Range
    {
        internal readonly Document Doc;
        private int start, end;
        private Find find;

        internal Range(Document document, int start, int end)
        {
            Doc = document;
            SetRange(start, end);
            document.Track(this);
        }

        public int Start { get { return start; } }
        public int End { get { return end; } }

        public void SetRange(int Start, int End)
        {
            start = Math.Max(0, Math.Min(Start, Doc.Length));
            end = Math.Max(start, Math.Min(End, Doc.Length));
        }

        internal void Move(int start, int end)
        {
            this.start = start;
            this.end = end;
        }

        // Setting replaces the range's text; the range then holds the new text.
        public string Text
        {
            get { return Doc.Text.Substring(start, end - start); }
            set
            {
                int at = start;
                Doc.Replace(start, end, value);
                Move(at, at + value.Length);
            }
        }

        public void InsertAfter(string Text)
        {
            int at = start, after = end;
            Doc.Replace(end, end, Text);
            Move(at, after + Text.Length);
        }

        public Characters Characters { get { return new Characters(this); } }

        public Paragraphs Paragraphs
        {
            get { return new Paragraphs(Doc, Doc.Spans(Document.IsMark).Where(p => Document.Overlaps(p[0], p[1], this)).ToList()); }
        }

        public Sections Sections
        {
            get { return new Sections(Doc, Doc.Spans(c => c == Document.SectionBreak).Where(s => Document.Overlaps(s[0], s[1], this)).ToList()); }
        }

        // The character before the range.
        public Range Previous()
        {
            return start == 0 ? null : new Range(Doc, start - 1, start);
        }

        public void Select()
        {
            Doc.Application.ActiveDocument = Doc;
            Doc.Application.Selection = new Selection(new Range(Doc, start, end));
        }

        // Reads the first paragraph's format; setting applies to every paragraph in the range.
        public ParagraphFormat ParagraphFormat
        {
            get { return new ParagraphFormat(() => Doc.Spans(Document.IsMark).Where(p => Document.Overlaps(p[0], p[1], this)).Select(p => Doc.FormatAt(p[1] - 1))); }
        }

        public int ComputeStatistics(WdStatistic Statistic)
        {
            // The statistic argument is ignored and the number of laid-out lines that touch the
            // range is always returned, whereas Word computes whichever statistic is asked for.
            return Doc.Layout().Count(line => line.Start < end && line.End > start);
        }

        public object Information(WdInformation Type)
        {
            switch (Type)
            {
                case WdInformation.wdWithInTable:
                    return Tables.Count > 0;
                case WdInformation.wdFirstCharacterLineNumber:
                    return Doc.LineIndex(Doc.Layout(), start) + 1;
                // Any information type other than the two above falls through to the horizontal
                // position, whereas Word answers each WdInformation type on its own terms.
                default:
                    // The position relative to the page: text is laid out in the first column
                    // only, so it is the position in the line moved by the left margin.
                    return Doc.Position(start) + Doc.SetupOf(start).LeftMargin;
            }
        }

        public Find Find { get { return find ?? (find = new Find(this)); } }

        public void Collapse(WdCollapseDirection Direction = WdCollapseDirection.wdCollapseStart)
        {
            int at = Direction == WdCollapseDirection.wdCollapseEnd ? end : start;
            Move(at, at);
        }

        public Items Tables { get { return new Items(this, "Tables"); } }
        public Items OMaths { get { return new Items(this, "OMaths"); } }
        public Items InlineShapes { get { return new Items(this, "InlineShapes"); } }
        public Items ShapeRange { get { return new Items(this, "ShapeRange"); } }
        public Items Fields { get { return new Items(this, "Fields"); } }
        public Items Hyperlinks { get { return new Items(this, "Hyperlinks"); } }
        public Items Frames { get { return new Items(this, "Frames"); } }
        public Items Footnotes { get { return new Items(this, "Footnotes"); } }
        public Items Endnotes { get { return new Items(this, "Endnotes"); } }
        public Items ListParagraphs { get { return new Items(this, "ListParagraphs"); } }
        public Items Comments { get { return new Items(this, "Comments"); } }
        public Items Revisions { get { return new Items(this, "Revisions"); } }
    }

    public class Characters
    {
        private readonly Range range;

        internal Characters(Range range)
        {
            this.range = range;
        }

        public int Count { get { return range.End - range.Start; } }
        public Range First { get { return this[1]; } }
        public Range Last { get { return this[Count]; } }

        public Range this[int Index]
        {
            // The index is not checked, so an index outside 1 to Count gives a range beyond the
            // parent range that is clamped only to the document, whereas Word raises an error for
            // a member that does not exist.
            get { return new Range(range.Doc, range.Start + Index - 1, range.Start + Index); }
        }
    }

    public class Paragraph
    {
        private readonly Document doc;

        internal Paragraph(Document doc, int[] span)
        {
            this.doc = doc;
            Range = new Range(doc, span[0], span[1]);
        }

        public Range Range { get; private set; }

        public Paragraph Previous()
        {
            return Range.Start == 0 ? null : doc.Range(Range.Start - 1, Range.Start - 1).Paragraphs.First;
        }

        public Paragraph Next()
        {
            return Range.End == doc.Length ? null : doc.Range(Range.End, Range.End).Paragraphs.First;
        }
    }

    public class Paragraphs
    {
        private readonly Document doc;
        private readonly List<int[]> spans;

        internal Paragraphs(Document doc, List<int[]> spans)
        {
            this.doc = doc;
            this.spans = spans;
        }

        public int Count { get { return spans.Count; } }
        public Paragraph First { get { return this[1]; } }
        public Paragraph Last { get { return this[Count]; } }

        public Paragraph this[int Index]
        {
            get { return new Paragraph(doc, spans[Index - 1]); }
        }
    }

    public class Section
    {
        internal Section(Document doc, int[] span)
        {
            Range = new Range(doc, span[0], span[1]);
            PageSetup = doc.SetupOf(span[0]);
        }

        public Range Range { get; private set; }
        public PageSetup PageSetup { get; private set; }
    }

    public class Sections
    {
        private readonly Document doc;
        private readonly List<int[]> spans;

        internal Sections(Document doc, List<int[]> spans)
        {
            this.doc = doc;
            this.spans = spans;
        }

        public int Count { get { return spans.Count; } }

        public Section this[int Index]
        {
            get { return new Section(doc, spans[Index - 1]); }
        }
    }

    // A new document is A4 with 90 pt side margins and one column.
    public class PageSetup
    {
        public PageSetup()
        {
            PageWidth = 595.3f;
            LeftMargin = 90;
            RightMargin = 90;
            TextColumns = new TextColumns();
        }

        public float PageWidth { get; set; }
        public float LeftMargin { get; set; }
        public float RightMargin { get; set; }
        public TextColumns TextColumns { get; private set; }

        internal PageSetup Clone()
        {
            PageSetup copy = (PageSetup)MemberwiseClone();
            copy.TextColumns = new TextColumns { Spacing = TextColumns.Spacing };
            copy.TextColumns.SetCount(TextColumns.Count);
            return copy;
        }
    }

    public class TextColumns
    {
        public TextColumns()
        {
            Count = 1;
            Spacing = 21;
        }

        public int Count { get; private set; }
        public float Spacing { get; set; }

        public void SetCount(int NumColumns)
        {
            Count = NumColumns;
        }
    }

    // A standalone format holds its own values (a new one is left-aligned body text); a range's
    // format reads its first paragraph and writes to all of its paragraphs.
    public class ParagraphFormat
    {
        private readonly Func<IEnumerable<ParagraphFormat>> paragraphs;
        private WdParagraphAlignment alignment;
        private bool wordWrap = true;
        private WdOutlineLevel outlineLevel = WdOutlineLevel.wdOutlineLevelBodyText;
        // Whether an outline level was set, which makes it count in a Find.
        internal bool LevelSet;

        public ParagraphFormat()
        {
        }

        internal ParagraphFormat(Func<IEnumerable<ParagraphFormat>> paragraphs)
        {
            this.paragraphs = paragraphs;
        }

        public WdParagraphAlignment Alignment
        {
            get { return paragraphs == null ? alignment : paragraphs().First().Alignment; }
            set { foreach (ParagraphFormat format in Targets()) format.alignment = value; }
        }

        public bool WordWrap
        {
            get { return paragraphs == null ? wordWrap : paragraphs().First().WordWrap; }
            set { foreach (ParagraphFormat format in Targets()) format.wordWrap = value; }
        }

        public WdOutlineLevel OutlineLevel
        {
            get { return paragraphs == null ? outlineLevel : paragraphs().First().OutlineLevel; }
            set
            {
                foreach (ParagraphFormat format in Targets())
                {
                    format.outlineLevel = value;
                    format.LevelSet = true;
                }
            }
        }

        private IEnumerable<ParagraphFormat> Targets()
        {
            return paragraphs == null ? new[] { this } : paragraphs().ToArray();
        }

        internal ParagraphFormat Clone()
        {
            return (ParagraphFormat)MemberwiseClone();
        }
    }

    public class Item
    {
        public Range Range { get; internal set; }
    }

    // A range's items of one kind (tables, equations, footnotes, ...): those that lie in it.
    public class Items
    {
        private readonly Range range;
        private readonly List<Item> all;

        internal Items(Range range, string kind)
        {
            this.range = range;
            if (!range.Doc.Items.TryGetValue(kind, out all))
            {
                range.Doc.Items[kind] = all = new List<Item>();
            }
        }

        private List<Item> InRange()
        {
            return all.Where(item => Document.Overlaps(item.Range.Start, item.Range.End, range)).OrderBy(item => item.Range.Start).ToList();
        }

        public int Count { get { return InRange().Count; } }

        public Item this[int Index]
        {
            get { return InRange()[Index - 1]; }
        }

        // Makes the given range an item of this kind, as Tables.Add(Range, NumRows, NumColumns),
        // Footnotes.Add(Range) and the like do in Word.
        public Item Add(Range Range, params object[] Options)
        {
            // The options, such as a table's row and column counts, are ignored, and the item only
            // records the range, whereas Word's Tables.Add inserts a table of that size.
            Item item = new Item { Range = range.Doc.Range(Range.Start, Range.End) };
            all.Add(item);
            return item;
        }
    }

    public class Replacement
    {
        public Replacement()
        {
            ClearFormatting();
        }

        public string Text { get; set; }
        public ParagraphFormat ParagraphFormat { get; private set; }

        public void ClearFormatting()
        {
            ParagraphFormat = new ParagraphFormat();
        }
    }

    public class Find
    {
        private readonly Range range;

        internal Find(Range range)
        {
            this.range = range;
            Text = "";
            Replacement = new Replacement();
            ClearFormatting();
        }

        public string Text { get; set; }
        public bool Forward { get; set; }
        public WdFindWrap Wrap { get; set; }
        public bool Format { get; set; }
        public bool MatchWholeWord { get; set; }
        public bool MatchCase { get; set; }
        public bool MatchByte { get; set; }
        public bool MatchAllWordForms { get; set; }
        public bool MatchSoundsLike { get; set; }
        public bool MatchWildcards { get; set; }
        public ParagraphFormat ParagraphFormat { get; private set; }
        public Replacement Replacement { get; private set; }

        public void ClearFormatting()
        {
            ParagraphFormat = new ParagraphFormat();
        }

        // Finds the next match from the range's start onward: the text, in a paragraph of the
        // format's outline level when Format is on and a level was set; an empty text matches a
        // whole paragraph of that level. On a match the range becomes the match.
        public bool Execute()
        {
            // Forward, Wrap, MatchWholeWord, MatchWildcards and the other match flags except
            // MatchCase are never read, so the search always runs forward from the range's start
            // to the document's end without wrapping, whereas Word's Execute honours them.
            bool byLevel = Format && ParagraphFormat.LevelSet;
            Document doc = range.Doc;
            List<int[]> paragraphs = doc.Spans(Document.IsMark);
            Func<int, bool> levelFits = at => !byLevel ||
                doc.FormatAt(paragraphs.First(p => p[1] > at)[1] - 1).OutlineLevel == ParagraphFormat.OutlineLevel;
            if (Text.Length == 0)
            {
                int[] paragraph = byLevel ? paragraphs.FirstOrDefault(p => p[0] >= range.Start && levelFits(p[0])) : null;
                if (paragraph == null) return false;
                range.SetRange(paragraph[0], paragraph[1]);
                return true;
            }
            StringComparison comparison = MatchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            for (int at = doc.Text.IndexOf(Text, range.Start, comparison); at >= 0; at = doc.Text.IndexOf(Text, at + 1, comparison))
            {
                if (levelFits(at))
                {
                    range.SetRange(at, at + Text.Length);
                    return true;
                }
            }
            return false;
        }
    }
}
