/*
 * A tree node that stores its ID, name, parent link and child list, plus template paths, drawing
 * and sheet names, an order number and an AddSheet flag. The constructor sets Parent but does not
 * add the node to that parent's Children, so both directions stay consistent only if the caller
 * adds it there too.
 */
using PelraRio.RenroDor;
using System.Collections.Generic;

namespace PelraRio.RenroDor
{
    class TreeModelObject
    {
        public TreeModelObject(int id, TreeModelObject parent, string name)
        {
            ID = id;
           
            Parent = parent;
            Name = name;
     
            // Children starts empty rather than null, so ChildCount is 0 on a new node.
            Children = new List<TreeModelObject>();
        }

        //Number of children
        public int ChildCount
        {
            get
            {
                // Counts direct children only and throws if Children has been set to null.
                return Children.Count;
            }
        }
        //List of Children
        public List<TreeModelObject> Children { get; set; }

        //Link to parent node
        public TreeModelObject Parent { get; set; }
        //Node ID
        public int ID { get; set; }
        //Name
        public string Name { get; set; }
        public string Template { get; set; }
        public string TemplatePath { get; set; }
        public string FrameTemplate { get; set; }
        public string FrameTemplatePath { get; set; }
        public string TitleBlockTemplate { get; set; }
        public string TitleBlockTemplatePath { get; set; }
        
        public bool AddSheet { get; set; }

        public string DrawingName { get; set; }
        public string SheetName { get; set; }
        public int OrderID { get; set; }
    }
}
