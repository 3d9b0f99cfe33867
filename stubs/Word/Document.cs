// Stand-in for Word's interop assembly (Word is a host program that does not run here):
// a document holds its text, a paragraph format at each paragraph mark and a page set-up at
// each section break, its items (tables, footnotes, ...) and every range made on it, which move
// with each edit. Lines come from a plain layout: each paragraph breaks into lines of its
// section's text width, every character 10.5 pt wide and a half-width one 5.25 pt.
using System;
using System.Collections.Generic;
using System.Text;

namespace Microsoft.Office.Interop.Word
{
    internal struct Line
    {
        public int Start, End;
        public float Offset;
    }

    public class Document
    {
        internal const char ParagraphMark = '\r', SectionBreak = '\f';

        internal readonly Application Application;
        private readonly StringBuilder text = new StringBuilder(ParagraphMark.ToString());
        // One entry per character: a paragraph format at each mark, a page set-up at each break.
        private readonly List<ParagraphFormat> formats = new List<ParagraphFormat> { new ParagraphFormat() };
        private readonly List<PageSetup> setups = new List<PageSetup> { null };
        private readonly PageSetup lastSetup = new PageSetup();
        private readonly List<WeakReference<Range>> ranges = new List<WeakReference<Range>>();
        internal readonly Dictionary<string, List<Item>> Items = new Dictionary<string, List<Item>>();

        internal Document(Application application)
        {
            Application = application;
        }

        internal string Text { get { return text.ToString(); } }
        internal int Length { get { return text.Length; } }

        public Sections Sections { get { return Range().Sections; } }

        public Range Range(object Start = null, object End = null)
        {
            return new Range(this, Start == null ? 0 : Convert.ToInt32(Start), End == null ? Length : Convert.ToInt32(End));
        }

        internal void Track(Range range)
        {
            ranges.Add(new WeakReference<Range>(range));
        }

        internal static bool IsMark(char c)
        {
            return c == ParagraphMark || c == SectionBreak;
        }

        internal static bool Overlaps(int start, int end, Range range)
        {
            return start < range.End && end > range.Start || range.Start == range.End && start <= range.Start && range.Start < end;
        }

        internal ParagraphFormat FormatAt(int mark)
        {
            return formats[mark];
        }

        internal PageSetup SetupOf(int position)
        {
            int sectionEnd = text.ToString().IndexOf(SectionBreak, Math.Min(position, Length - 1));
            return sectionEnd < 0 ? lastSetup : setups[sectionEnd];
        }

        // Spans [start, end) that end with the given marks, the last one at the document's end.
        internal List<int[]> Spans(Func<char, bool> endsSpan)
        {
            List<int[]> spans = new List<int[]>();
            int start = 0;
            for (int i = 0; i < Length; i++)
            {
                if (endsSpan(text[i]) || i == Length - 1)
                {
                    spans.Add(new[] { start, i + 1 });
                    start = i + 1;
                }
            }
            return spans;
        }

        // Replaces [a, b) with s. New marks take the format of the paragraph they split, new
        // breaks the set-up of their section; every range moves as in Word.
        internal void Replace(int a, int b, string s)
        {
            int next = Math.Min(b, Length - 1);
            while (!IsMark(text[next])) next++;
            ParagraphFormat format = formats[next];
            PageSetup setup = SetupOf(b);
            text.Remove(a, b - a).Insert(a, s);
            formats.RemoveRange(a, b - a);
            setups.RemoveRange(a, b - a);
            for (int i = 0; i < s.Length; i++)
            {
                formats.Insert(a + i, IsMark(s[i]) ? format.Clone() : null);
                setups.Insert(a + i, s[i] == SectionBreak ? setup.Clone() : null);
            }
            if (text[Length - 1] != ParagraphMark)
            {
                text.Append(ParagraphMark);
                formats.Add(format.Clone());
                setups.Add(null);
            }
            int delta = s.Length - (b - a);
            ranges.RemoveAll(reference => { Range dead; return !reference.TryGetTarget(out dead); });
            foreach (WeakReference<Range> reference in ranges)
            {
                Range range;
                if (!reference.TryGetTarget(out range)) continue;
                int start = range.Start >= b ? range.Start + delta : Math.Min(range.Start, a);
                int end = range.End > b ? range.End + delta : range.End > a ? a + s.Length : range.End;
                range.Move(start, Math.Max(start, end));
            }
        }

        internal static float Width(char c)
        {
            return IsMark(c) ? 0 : c < 128 ? 5.25f : 10.5f;
        }

        // The plain layout: lines numbered from the document's start, each with the offset that
        // its paragraph's alignment gives it.
        internal Line[] Layout()
        {
            List<Line> lines = new List<Line>();
            foreach (int[] paragraph in Spans(IsMark))
            {
                PageSetup setup = SetupOf(paragraph[0]);
                int columns = setup.TextColumns.Count;
                float lineWidth = (setup.PageWidth - setup.LeftMargin - setup.RightMargin - (columns - 1) * setup.TextColumns.Spacing) / columns;
                WdParagraphAlignment alignment = formats[paragraph[1] - 1].Alignment;
                int start = paragraph[0];
                float width = 0;
                for (int i = paragraph[0]; i <= paragraph[1]; i++)
                {
                    if (i == paragraph[1] || width + Width(text[i]) > lineWidth && i > start)
                    {
                        float room = lineWidth - width;
                        float offset = alignment == WdParagraphAlignment.wdAlignParagraphRight ? room
                            : alignment == WdParagraphAlignment.wdAlignParagraphCenter ? room / 2 : 0;
                        lines.Add(new Line { Start = start, End = i, Offset = offset });
                        start = i;
                        width = 0;
                    }
                    if (i < paragraph[1]) width += Width(text[i]);
                }
            }
            return lines.ToArray();
        }

        internal int LineIndex(Line[] layout, int position)
        {
            int index = 0;
            while (index < layout.Length - 1 && layout[index].End <= position) index++;
            return index;
        }

        internal float Position(int position)
        {
            Line[] layout = Layout();
            Line line = layout[LineIndex(layout, position)];
            float x = line.Offset;
            for (int i = line.Start; i < position; i++) x += Width(text[i]);
            return x;
        }
    }
}
