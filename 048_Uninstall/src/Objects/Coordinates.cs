/*
 * Holds a rectangle as two corner points, X1/Y1 and X2/Y2, which UrlButton uses for hit-testing.
 */
using System;

namespace Uninstall.Objects
{
    public class Coordinates
    {
        public Coordinates()
        {
        }

        public Coordinates(Int32 x1, Int32 y1, Int32 x2, Int32 y2)
        {
            this.X1 = x1;
            this.Y1 = y1;
            this.X2 = x2;
            this.Y2 = y2;
        }

        public Int32 X1 { get; set; }
        public Int32 X2 { get; set; }
        public Int32 Y1 { get; set; }
        public Int32 Y2 { get; set; }

        public Boolean HasCoordinate
        {
            // True if any corner value is positive, so an instance from the default constructor
            // (all zeros) reports false.
            get { return (X1 > 0 || Y1 > 0 || X2 > 0 || Y2 > 0); }
        }
    }
}
