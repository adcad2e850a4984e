// Stand-in for the OLE Automation font (stdole.StdFont), which exists only on Windows: the plain
// font description that the drawing control's Font and DefaultFont properties carry.
namespace stdole
{
    public class StdFont
    {
        public string Name = "Arial";
        public decimal Size = 8;
        public bool Bold;
        public bool Italic;
        public bool Underline;
        public bool Strikethrough;
        public short Charset = 1;
    }
}
