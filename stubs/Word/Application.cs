// Stand-in for Word's interop assembly (Word is a host program that does not run here):
// the application, its documents and selection, and a font, with the members the project calls.
namespace Microsoft.Office.Interop.Word
{
    // As in Word's interop, Application reaches itself through its base _Application.
    public abstract class _Application
    {
        public Application Application { get { return (Application)this; } }
    }

    public class Application : _Application
    {
        public Application()
        {
            Documents = new Documents(this);
        }

        public Documents Documents { get; private set; }
        public Document ActiveDocument { get; internal set; }
        public Selection Selection { get; internal set; }

        public float PointsToCentimeters(float Points)
        {
            return Points * 2.54f / 72f;
        }
    }

    public class Documents
    {
        private readonly Application application;

        internal Documents(Application application)
        {
            this.application = application;
        }

        // A new, empty A4 document becomes the active one, with the selection at its start.
        public Document Add()
        {
            Document document = new Document(application);
            application.ActiveDocument = document;
            application.Selection = new Selection(document.Range(0, 0));
            return document;
        }
    }

    public class Selection
    {
        // A window holds this many lines of the plain layout.
        private const int LinesPerWindow = 10;

        internal Range Range;

        internal Selection(Range range)
        {
            Range = range;
        }

        public int Start { get { return Range.Start; } }
        public int End { get { return Range.End; } }
        public Sections Sections { get { return Range.Sections; } }
        public Paragraphs Paragraphs { get { return Range.Paragraphs; } }

        public object Information(WdInformation Type)
        {
            return Range.Information(Type);
        }

        public int MoveUp(WdUnits Unit, int Count)
        {
            return Move(-Count * LinesPerWindow);
        }

        public int MoveDown(WdUnits Unit, int Count)
        {
            return Move(Count * LinesPerWindow);
        }

        // Collapses the selection to the start of the line that many lines away, within the
        // document; returns the number of lines moved.
        private int Move(int lines)
        {
            Line[] layout = Range.Doc.Layout();
            int from = Range.Doc.LineIndex(layout, Range.Start);
            int to = System.Math.Max(0, System.Math.Min(layout.Length - 1, from + lines));
            Range.SetRange(layout[to].Start, layout[to].Start);
            return System.Math.Abs(to - from);
        }
    }

    public class Font
    {
        public string NameFarEast { get; set; }
        public string Name { get; set; }
        public float Size { get; set; }
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public bool Underline { get; set; }
    }
}
