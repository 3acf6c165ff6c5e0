using System.Collections.Generic;

using VELVEVO.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    /// <summary>
    /// Link from Parent to Child. Level 0 marks the entries that GetMainItemList returns.
    /// </summary>
    public class DocReference : DocBase
    {
        public DocReference() { }
        public DocItem Parent { get; set; }
        public DocItem Child { get; set; }
        public int ReferenceType { get; set; }
        public bool BiDirectional { get; set; }
        public int Level { get; set; }
    }

    /// <summary>
    /// Reference collection with tree queries. Every query needs Parent and Child set on each
    /// entry.
    /// </summary>
    public class DocReferenceList
    {
        public DocReferenceList()
        {
            List = new List<DocReference>();
        }

        /// <summary>
        /// Keeps the passed list itself. A null list makes Count and every query throw.
        /// </summary>
        public DocReferenceList(List<DocReference> list)
        {
            List = list;
        }

        public List<DocReference> List { get; }
        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        public void Add(DocReference item)
        {
            List.Add(item);
        }
        public bool Remove(DocReference item)
        {
            return List.Remove(item);
        }

        public void Clear()
        {
            List.Clear();
        }

        /// <summary>
        /// With bChild true, returns the children of item, otherwise its parents. Ids are compared
        /// with ==, exact case.
        /// </summary>
        public DocItemList GetListByDocItem(DocItem item, bool bChild)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference obj in List)
            {
                if (bChild)
                {
                    if (obj.Parent.EntityId == item.EntityId)
                    {
                        // These properties are added to the shared child DocItem on every call,
                        // without a duplicate check. Repeated calls stack entries, and
                        // PropertyValue returns the first one added.
                        obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, obj.EntityId);
                        obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, obj.ReferenceType);
                        if (obj.BiDirectional)
                        {
                            // The BiDirectional property is added only when it is true. Its
                            // absence means false.
                            obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, obj.BiDirectional);

                        }
                        children.Add(obj.Child, true);
                    }
                }
                else
                {
                    if (obj.Child.EntityId == item.EntityId)
                    {
                        // Parents are added without the uniqueness check, so a parent linked twice
                        // appears twice.
                        children.Add(obj.Parent);
                    }
                }

            }
            return children;
        }

        /// <summary>
        /// Only Level 0 entries count. Each returned item is unique by EntityId.
        /// </summary>
        public DocItemList GetMainItemList(bool bChild, string docId)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference obj in List)
            {
                if (obj.Level == 0)
                {
                    if (bChild)
                    {
                        if (StringUtil.StringLongEqual(obj.Parent.EntityId, docId, true))
                        {
                            children.Add(obj.Parent, true);
                        }
                        else
                        {
                            children.Add(obj.Child, true);
                        }
                    }
                    else
                    {
                        children.Add(obj.Child, true);
                    }
                }
            }
            return children;
        }

        /// <summary>
        /// Walks one step out from item and records every document it reaches in allList. Repeated
        /// calls over a tree then reach each document once, and cycles stop. Children are always
        /// followed, parents only over bidirectional links.
        /// </summary>
        public DocItemList GetUniqueChildListByDocItem(DocItem item, DocItemList allList)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference obj in List)
            {
                if (obj.Parent.EntityId == item.EntityId)
                {
                    // The allList check comes before tagging, so a document reached twice keeps
                    // the reference properties from its first link.
                    if (allList.GetItemById(obj.Child.EntityId) == null)
                    {
                        obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, obj.EntityId);
                        obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, obj.ReferenceType);
                        if (obj.BiDirectional)
                        {
                            obj.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, obj.BiDirectional);
                        }
                        allList.Add(obj.Child, true);
                        children.Add(obj.Child, true);
                    }
                }
                else if (obj.Child.EntityId == item.EntityId)
                {
                    if (obj.BiDirectional)
                    {
                        if (allList.GetItemById(obj.Parent.EntityId) == null)
                        {
                            obj.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, obj.EntityId);
                            obj.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, obj.ReferenceType);
                            // BiDirectional is always true on this path.
                            obj.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, obj.BiDirectional);
                            allList.Add(obj.Parent, true);
                            children.Add(obj.Parent, true);
                        }
                    }
                }
            }
            return children;
        }
    }

}
