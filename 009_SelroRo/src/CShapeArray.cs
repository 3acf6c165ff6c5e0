/*
 * Keeps a 1-based list of shape objects, with slot 0 unused, and can fill it from a parent object
 * reached through late binding. GetShapesFromParent reads the parent's Type and picks the first
 * group component for an assembly, or the first history component for a part, pattern or compound
 * shape. It then appends every item of that component's Shapes collection through Add. It does not
 * clear the list first, so calling it twice appends the shapes again, and the returned count
 * covers all entries.
 */
using DordaTra;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SelroRo
{
    [ProgId("SelroRo.CShapeArray")]
    [Guid("2275BC23-E159-40FC-901D-3AA545C4BB5B")]
    [ClassInterface(ClassInterfaceType.None)]
    public class CShapeArray
    {
        /// <summary>
        /// Must be set before GetShapesFromParent; while it is null, that method returns 0 and adds
        /// nothing.
        /// </summary>
        private object m_objParent;
        private int m_lShapes;
        private object[] m_objShapes;

        public CShapeArray()
        {
            m_objParent = null;
            m_lShapes = 0;
        }

        public int NumberOfShapes => m_lShapes;

        public object Parent
        {
            get => m_objParent;
            set => m_objParent = RuntimeHelpers.GetObjectValue(value);
        }

        public void Clear()
        {
            int i = 1;
            while (i <= m_lShapes)
            {
                m_objShapes[i] = null;
                checked { ++i; }
            }

            // Leaves a two-slot array rather than null, and Add grows the array from here.
            m_objShapes = new object[2];
            m_lShapes = 0;
        }

        /// <summary>
        /// Grows the array by exactly one slot per call, copying the existing entries across, and
        /// returns the new entry's 1-based index. With one shape stored, the next Add returns 2 and
        /// the array then has 3 slots.
        /// </summary>
        public int Add(ref object Shape)
        {
            checked { ++m_lShapes; }
            m_objShapes = (object[])Utils.CopyArray(m_objShapes, new object[checked(m_lShapes + 1)]);
            m_objShapes[m_lShapes] = RuntimeHelpers.GetObjectValue(Shape);
            return m_lShapes;
        }

        /// <summary>
        /// An out-of-range index, including 0, gives null rather than an exception.
        /// </summary>
        public object GetShape(ref int Index)
        {
            if (Index > 0 && Index <= m_lShapes)
            {
                return m_objShapes[Index];
            }

            return null;
        }

        public int GetShapesFromParent()
        {
            int result = 0;
            object component = null;
            if (m_objParent != null)
            {
                object parentType = NewLateBinding.LateGet(m_objParent, null, "Type", new object[0], null, null, null);
                // Any other parent type leaves component null, so nothing gets added.
                if (Operators.ConditionalCompareObjectEqual(parentType, EyeShapeTypes.eyeAssemblyShape, false))
                {
                    component = GetFirstComponent(EyeShapeComponentTypes.eyeComponentGroup);
                }
                else if (Operators.ConditionalCompareObjectEqual(parentType, EyeShapeTypes.eyePartShape, false))
                {
                    component = GetFirstComponent(EyeShapeComponentTypes.eyeHistoryComponent);
                }
                else if (Operators.ConditionalCompareObjectEqual(parentType, EyeShapeTypes.EyeShapePattern, false))
                {
                    component = GetFirstComponent(EyeShapeComponentTypes.eyeHistoryComponent);
                }
                else if (Operators.ConditionalCompareObjectEqual(parentType, EyeShapeTypes.eyeCompoundShape, false))
                {
                    component = GetFirstComponent(EyeShapeComponentTypes.eyeHistoryComponent);
                }

                if (component != null)
                {
                    // The count is read once, before the loop, while the Shapes collection itself
                    // is fetched again on each pass.
                    int shapeCount = Conversions.ToInteger(NewLateBinding.LateGet(NewLateBinding.LateGet(component, null, "Shapes", new object[0], null, null, null), null, "Count", new object[0], null, null, null));
                    int i = 1;
                    while (i <= shapeCount)
                    {
                        object shapes = NewLateBinding.LateGet(component, null, "Shapes", new object[0], null, null, null);
                        object shape = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(shapes, null, "Item", new object[]
                        {
                            i
                        }, null, null, null));
                        Add(ref shape);
                        NewLateBinding.LateSetComplex(shapes, null, "Item", new object[]
                        {
                            i,
                            shape
                        }, null, null, true, true);
                        checked { ++i; }
                    }
                }

                result = m_lShapes;
            }

            return result;
        }

        /// <summary>
        /// Asks the parent for its Components of the given kind and returns the entry at index 1 of
        /// that collection.
        /// </summary>
        private object GetFirstComponent(EyeShapeComponentTypes componentType)
        {
            return RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(NewLateBinding.LateGet(m_objParent, null, "Components", new object[]
            {
                componentType
            }, null, null, null), null, "Item", new object[]
            {
                1
            }, null, null, null));
        }
    }
}
