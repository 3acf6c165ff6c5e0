/*
 * Models a link from a parent document to a child document, with a type, a direction flag and a
 * level. DocReferenceList walks a flat list of such links to gather related documents. The walks
 * return new DocItemList objects, but those lists hold the same DocItem instances the references
 * point to. Several walks also write the reference id, type and direction onto those instances as
 * properties. GetUniqueChildListByDocItem additionally fills a caller-owned list of documents
 * already seen, so repeated calls that share that list expand each document once.
 */
using System.Collections.Generic;

using VELVEVO.Common.Utils;

namespace PELVILIN.Common.DM.Objects
{
    public class DocReference : DocBase
    {
        public DocReference() { }
        public DocItem Parent { get; set; }
        public DocItem Child { get; set; }
        public int ReferenceType { get; set; }
        public bool BiDirectional { get; set; }
        /// <summary>
        /// GetMainItemList uses only references with Level 0 and ignores all others.
        /// </summary>
        public int Level { get; set; }
    }

    public class DocReferenceList
    {
        public DocReferenceList()
        {
            List = new List<DocReference>();
        }

        /// <summary>
        /// Keeps the caller's list itself, which must not be null.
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
        /// With bChild true, returns the children of every reference whose Parent has the same
        /// EntityId as item. With bChild false, returns the parents of every reference whose Child
        /// matches. The ids are compared with ==, which is ordinal and case-sensitive, whereas
        /// DocItemList.GetItemById compares through StringUtil.StringEqual.
        /// </summary>
        public DocItemList GetListByDocItem(DocItem item, bool bChild)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference reference in List)
            {
                if (bChild)
                {
                    if (reference.Parent.EntityId == item.EntityId)
                    {
                        // Each matching reference appends these properties to its Child again,
                        // because DocBase.AddProperty does not check names, and PropertyValue
                        // returns the earliest value written. A child reached through two
                        // references is listed once because of the unique Add below, but each
                        // reference still writes onto its own Child instance.
                        reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, reference.EntityId);
                        reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, reference.ReferenceType);
                        if (reference.BiDirectional)
                        {
                            reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, reference.BiDirectional);

                        }
                        children.Add(reference.Child, true);
                    }
                }
                else
                {
                    if (reference.Child.EntityId == item.EntityId)
                    {
                        // Parents are added without the unique check and receive no reference
                        // properties. A parent linked to item by two references therefore appears
                        // twice.
                        children.Add(reference.Parent);
                    }
                }

            }
            return children;
        }

        /// <summary>
        /// Collects the documents of Level 0 references. With bChild true, it takes the end of each
        /// link that is not docId: the parent when the child is docId, otherwise the child. With
        /// bChild false, it always takes the child. Every add is unique by EntityId. Example: Level
        /// 0 links A→D and D→B with docId D and bChild true give A, then B.
        /// </summary>
        public DocItemList GetMainItemList(bool bChild, string docId)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference reference in List)
            {
                if (reference.Level == 0)
                {
                    if (bChild)
                    {
                        if (StringUtil.StringLongEqual(reference.Child.EntityId, docId, true))
                        {
                            children.Add(reference.Parent, true);
                        }
                        else
                        {
                            children.Add(reference.Child, true);
                        }
                    }
                    else
                    {
                        children.Add(reference.Child, true);
                    }
                }
            }
            return children;
        }

        /// <summary>
        /// Expands item by one step of a graph walk, taking the children of outgoing links and the
        /// parents of incoming bidirectional links, and skipping any document already in allList.
        /// Each document found is added to both allList and the result, so the caller can feed the
        /// results back in with the same allList without revisiting them. Example: with links A→B
        /// (bidirectional) and C→B, item B and allList holding B, A is added, C→B is skipped
        /// because it is not bidirectional, and the result is A alone.
        /// </summary>
        public DocItemList GetUniqueChildListByDocItem(DocItem item, DocItemList allList)
        {
            DocItemList children = new DocItemList();

            foreach (DocReference reference in List)
            {
                if (reference.Parent.EntityId == item.EntityId)
                {
                    // The allList check comes before anything is written, so a document already
                    // seen keeps the reference properties from its earlier visit.
                    if (allList.GetItemById(reference.Child.EntityId) == null)
                    {
                        reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, reference.EntityId);
                        reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, reference.ReferenceType);
                        if (reference.BiDirectional)
                        {
                            reference.Child.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, reference.BiDirectional);
                        }
                        allList.Add(reference.Child, true);
                        children.Add(reference.Child, true);
                    }
                }
                else if (reference.Child.EntityId == item.EntityId)
                {
                    // Incoming links count only when they are bidirectional, so the direction
                    // property is always written as true on the parent.
                    if (reference.BiDirectional)
                    {
                        if (allList.GetItemById(reference.Parent.EntityId) == null)
                        {
                            reference.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_ID, reference.EntityId);
                            reference.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_REFERENCE_TYPE, reference.ReferenceType);
                            reference.Parent.AddProperty(DocProperty.DM_REF_PROP_NAME_BI_DIRECTIONAL, reference.BiDirectional);
                            allList.Add(reference.Parent, true);
                            children.Add(reference.Parent, true);
                        }
                    }
                }
            }
            return children;
        }
    }

}
