// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). For the bearings (026): the
// sketch of a shape (a profile shape (9) is its own sketch, its outlines the path components (3) it
// holds; any other shape's sketch is that of its profile component (15)), and an assembly's
// expansion in the BOM under its late-bound name.
namespace CadHost
{
    public partial class Shape
    {
        public Shape Profile => Type == 9 ? this : Component(15, true).Profile;

        public bool AsmExpInBOM
        {
            get => ExpandedInBOM;
            set => ExpandedInBOM = value;
        }
    }
}
