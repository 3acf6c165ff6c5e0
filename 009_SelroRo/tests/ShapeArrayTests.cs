/*
 * Builds shape trees on a fresh CadHost page and checks CShapeArray.GetShapesFromParent, which
 * returns how many child shapes it gathered from Parent. GetShape then hands them back by 1-based
 * index in the order they were added. The parent's shape type decides which component is searched,
 * not which components it holds.
 */
using Xunit;

namespace SelroRo.Tests
{
    public class ShapeArrayTests
    {
        [Fact]
        public void GetShapesFromParent_CollectsAPartsHistoryShapesAndAnAssemblysGroupShapes()
        {
            var page = new CadHost.Application().ActivePage;
            var part = page.Shape.Shapes().Add(3);
            // The part's component 23 receives two shapes, of types 5 and 9.
            var history = part.Components(23).Add();
            var extrude = history.Shapes().Add(5);
            var profile = history.Shapes().Add(9);
            var assembly = page.Shape.Shapes().Add(1);
            // The assembly's member lives inside an entry added to its component 2.
            var member = assembly.Components(2).Add().Shapes().Add(3);

            var fromPart = new SelroRo.CShapeArray { Parent = part };
            var fromAssembly = new SelroRo.CShapeArray { Parent = assembly };
            int first = 1, second = 2;

            // 2 come from the part's component 23, and 1 from the assembly's component 2.
            Assert.Equal(2, fromPart.GetShapesFromParent());
            Assert.Same(extrude, fromPart.GetShape(ref first));
            Assert.Same(profile, fromPart.GetShape(ref second));
            Assert.Equal(1, fromAssembly.GetShapesFromParent());
            Assert.Same(member, fromAssembly.GetShape(ref first));
        }

        [Fact]
        public void GetShapesFromParent_TakesNothingFromAShapeTypeWithoutGroupOrHistory()
        {
            var page = new CadHost.Application().ActivePage;
            var extrude = page.Shape.Shapes().Add(5);
            // The extrude is given a component 23 holding a shape, yet the expected count is 0.
            extrude.Components(23).Add().Shapes().Add(9);

            Assert.Equal(0, new SelroRo.CShapeArray { Parent = extrude }.GetShapesFromParent());
        }
    }
}
