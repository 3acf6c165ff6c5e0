/*
 * Plain data holders describe parts for nesting. Each part object carries a sheet, a tree shape
 * ID, a quantity and a Material. A project collection groups those parts under one material name
 * and thickness. Sheet sizes hang off each Material.
 */
using PelraRio.RenroDor;
using System.ComponentModel;
using System.Collections.Generic;
using interop.ValvaVik;

namespace PelraRio.RenroDor
{
    class SceneCompilerObject
    {
        //Name of the part
        public string PartName { get; set; }
        public IZTDSheet sheet { get; set; }
        public int treeShapeID { get; set; }
        public int Quantity { get; set; }
    

        //Material of this part
        public Material Material { get; set; }
    }
    class NestProjectCollection
    {
        public string ProjectName { get; set; }
        public string MaterialName { get; set; }
        public double Thickness { get; set; }
 

        //Selected type of material
        public Material Material { get; set; }
        public List<SceneCompilerObject> objects { get; set; }
    }

    class Material
    {
       
        public string Name { get; set; }

        public double Thickness { get; set; }
       
        public int Id { get; set; }

        public BindingList<Sheet> Sheets { get; set; }

        /// <summary>
        /// Returns this same instance, so a property path can yield the whole Material rather than
        /// one of its fields.
        /// </summary>
        public Material Self
        {
            get
            {
                return this;
            }
        }

        /// <summary>
        /// Null or non-Material arguments compare unequal; otherwise only Id is compared, ignoring
        /// Name, Thickness and Sheets.
        /// </summary>
        public override bool Equals(object obj)
        {
            var castobj = obj as Material;
            if (castobj == null)
                return false;
            return this.Id == castobj.Id;
        }

        /// <summary>
        /// Hashes Id alone, matching Equals, so Materials with the same Id land in the same
        /// dictionary or set bucket.
        /// </summary>
        public override int GetHashCode()
        {
            return this.Id.GetHashCode();
        }
       
    }
    class Sheet
    {
        
        public double Width { get; set; }

       
        public double Height { get; set; }

        public bool FreeUse { get; set; }

        public int Quantity { get; set; }

        /// <summary>
        /// Built on each read, so Width 1250 and Height 2500 give "1250 x 2500", with number
        /// formatting taken from the current culture.
        /// </summary>
        public string DisplayName
        {
            get
            {
                return $"{Width} x {Height}";
            }
        }
    }
}
