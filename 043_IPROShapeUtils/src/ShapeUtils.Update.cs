using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using interop.ValvaVik;
namespace IPROShapeUtils
{
	/// <summary>
	/// The other half of ShapeUtils: the ProgId by which the host creates it for its catalog
	/// drag-drop hooks (ShapeUtils.cs), the default title tables and the updates of the elements.
	/// </summary>
	[ProgId("IPROShapeUtils.ShapeUtils")]
	public partial class ShapeUtils
	{
		// Default custom titles (Prefs\Customs\DefaultTitles*.dat): for every element, for parts
		// only and for assemblies only; loaded by the hook for the full update.
		private ArrayList m_cDefaultTitles;
		private ArrayList m_cDefaultPartTitles;
		private ArrayList m_cDefaultAssemblyTitles;

		/// <summary>
		/// Updates a part (part, sheet-metal or facet part) or an assembly: it gets the default
		/// customs it lacks, empty (with the right button down, existing ones are emptied too), and
		/// is regenerated when it is an IPROCodeGen element. Other elements are left alone. Counts
		/// the element updated and steps the progress bar.
		/// </summary>
		private void UpdateAllIPROParts(object oApp, IZElement cIZElem, ref int iCount, dlgUpdateParts cForm, bool bRBDown)
		{
			if (cIZElem != null) {
				eZElementType eType = cIZElem.Type;
				bool bPart = (eType == eZElementType.Z_ELEMENT_PART | eType == eZElementType.Z_ELEMENT_SHEETMETAL_PART | eType == eZElementType.Z_ELEMENT_FACET_PART);
				if (bPart | eType == eZElementType.Z_ELEMENT_ASSEMBLY) {
					IZCustomPropMgr cCustomPropMgr = cIZElem.CustomPropertiesMgr(true);
					ArrayList cTitles = new ArrayList(m_cDefaultTitles);
					cTitles.AddRange(bPart ? m_cDefaultPartTitles : m_cDefaultAssemblyTitles);
					foreach (string sTitle in cTitles) {
						if (sTitle != "")
							cCustomPropMgr.AddCustomProp(sTitle, "", bRBDown);
					}
					if (getCodeGenEDO(cIZElem) == true)
						RegenerateElement(cIZElem);
					iCount = iCount + 1;
				}
			}
			StepProgress(cForm);
		}

		/// <summary>
		/// Regenerates the element when it is an IPROCodeGen element and counts it; steps the
		/// progress bar either way.
		/// </summary>
		private void UpdateOnlyIPROCodeGenElements(object oApp, IZElement cIZElem, ref int iCount, dlgUpdateParts cForm)
		{
			if (cIZElem != null) {
				if (getCodeGenEDO(cIZElem) == true) {
					RegenerateElement(cIZElem);
					iCount = iCount + 1;
				}
			}
			StepProgress(cForm);
		}

		/// <summary>
		/// True when the element carries the IPROCodeGen extension object (asked for without
		/// creation, which would give it to every element); False when it cannot be had.
		/// </summary>
		private bool getCodeGenEDO(IZElement cIZelem)
		{
			try
			{
				IZExtensibility cIZExt = (IZExtensibility) cIZelem;
				return cIZExt.GetExtensionObject("IPROCodeGen.IPROCodeGenEDO", false) != null;
			}
			catch (Exception)
			{
				return false;
			}
		}

		/// <summary>
		/// Marks the geometry dirty and updates the document, so that it regenerates from the
		/// element's IPROCodeGen expressions.
		/// </summary>
		private void RegenerateElement(IZElement cIZElem)
		{
			cIZElem.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY);
			IZSceneDoc cIZSceneDoc = (IZSceneDoc) cIZElem.OwningDoc;
			cIZSceneDoc.Update();
		}

		/// <summary>One step of the progress bar, while the dialog is open (it can be closed meanwhile).</summary>
		private void StepProgress(dlgUpdateParts cForm)
		{
			if (cForm.IsDisposed == false) {
				cForm.ProgressBar.PerformStep();
				cForm.ProgressBar.Refresh();
			}
			Application.DoEvents();
		}
	}
}
