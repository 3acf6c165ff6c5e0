/*
 * Links a parent document to a child with a reference type. The type is also exposed as an int so
 * it can be set from a number, and casting a number outside the enum's defined values is accepted
 * without error.
 */
using PELVILIN.Core.Objects;

namespace PELVILIN.Client.Common.Objects
{
    public class ICReference
    {
        public ICReference()
        {
        }

        public long Id { get; set; }
        public ICDocument Parent { get; set; }
        public ICDocument Child { get; set; }
        public ReferenceType ReferenceType { get; set; }
        public int ReferenceTypeInt
        {
            get { return (int)ReferenceType; }
            set { ReferenceType = (ReferenceType)value; }
        }
        public bool BiDirectional { get; set; }
    }
}
