/*
 * A named button with a target URL and an optional rectangle used to test whether a point falls on
 * it.
 */
using System;
using System.Drawing;

using Uninstall.Utilities;
using Uninstall.Objects;

namespace Uninstall.Objects
{
    public class UrlButton
    {
        public String Name { get; set; }
        public String DisplayName { get; set; }
        public String ButtonUrl { get; set; }

        public Coordinates Coordinates { get; set; }

        public Boolean UrlValid
        {
            get { return ButtonUrl.StringValid(); }
        }

        public Boolean PointOnButton(Point point)
        {
            if (this.Coordinates == null)
            {
                // With no rectangle set, a fixed default is assigned and kept on the button for
                // later calls.
                this.Coordinates = new Coordinates(89, 31, 379, 193);
            }

            // The comparisons are strict, so points on the edges count as outside.
            if (point.X > this.Coordinates.X1 && point.X < this.Coordinates.X2 &&
                point.Y > this.Coordinates.Y1 && point.Y < this.Coordinates.Y2)
            {
                return true;
            }

            return false;
        }
    }    
}
