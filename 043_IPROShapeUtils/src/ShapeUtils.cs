/*
 * Handles two drag-drop actions on the active scene: one counts part elements and shows the total,
 * and the other updates selected elements, or the whole tree, while a progress dialog is shown.
 * Both entry points read the host application from the hook by late binding and verify a license.
 * They return without doing anything if the license check fails or no application object was
 * obtained. Counting recurses through assemblies with CountParts. Updating builds element lists by
 * recursive traversal, prunes internally linked entries with RemoveLinkedFromList, and then calls
 * UpdateAllIPROParts or UpdateOnlyIPROCodeGenElements for each element, sharing one running count
 * across the calls.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Collections;
using interop.ValvaVik;
namespace IPROShapeUtils
{
	public partial class ShapeUtils
	{

		/// <summary>
		/// Sums CountParts over each top-level child of the active scene document and shows the
		/// total in the SN_COUNTPART resource text, with %i replaced by the number. Any exception
		/// during counting is cleared and ignored, so no message appears in that case.
		/// </summary>
		public void OnDragDropCountParts(object pDragDropHook)
		{
			IPROMain.IPROLic xIPROLic = new IPROMain.IPROLic();
			long lDate = 0L;
			long lOriginalDate = 0L;
			bool bLic = false;
			// The hook's application object is read by late binding because its type is only known
			// at run time.
			object oApp = NewLateBinding.LateGet(pDragDropHook, null, "application", new object[] { }, null, null, null);
			IZBaseApp cIZApp = null;
			try
			{
				// A failure on the first application property is swallowed so the second property
				// can be tried; cIZApp stays null if both fail.
				cIZApp = (IZBaseApp) NewLateBinding.LateGet(oApp, null, "ZIronCADApp", new object[]{}, null, null, null);
			}
			catch(Exception exc)
			{
				ProjectData.SetProjectError(exc);
				Exception ex = exc;
				ProjectData.ClearProjectError();
			}
			try
			{
				if(cIZApp == null)
					cIZApp = (IZBaseApp) NewLateBinding.LateGet(oApp, null, "ZInovateApp", new object[]{}, null, null, null);
			}
			catch(Exception exc2)
			{
				ProjectData.SetProjectError(exc2);
				Exception ex2 = exc2;
				ProjectData.ClearProjectError();
			}
			// In the add-in build, only an eval or staff license result sets bLic, and any other
			// result leaves it false. Otherwise the license file in the application folder is
			// accepted only when the returned date minus the original date equals the fixed
			// constant.
			if(xIPROLic.IsIronCADAddinVersion() == true) {
				xIPROLic.SilentMode = false;
				switch (xIPROLic.VerifyIronCADAddInLicense(cIZApp))
				{
					case IPROMain.IPROLic.LicenseAddinType.ValidIPROEvalLicense:
						bLic = true;
						break;
					case IPROMain.IPROLic.LicenseAddinType.ValidIPROStaffLicense:
						bLic = true;
						break;
				}
			}
			else {
				xIPROLic.SilentMode = false;
				lDate = xIPROLic.verifyLicense(Utils.GetAppFolder() + @"\IronPROXT.lic", "", ref lOriginalDate);
				if ((lDate - lOriginalDate) == 15061985L)
					bLic = true;
				else
					bLic = false;
			}
			xIPROLic = null;
			if (bLic == false)
				return;
			if (cIZApp == null)
				return;
			try
			{
				IZSceneDoc cSceneDoc = (IZSceneDoc) cIZApp.ActiveDoc;
				IZElement cZElem = null;
				// The total is kept as an object, unboxed into an int for each ref call and stored
				// back, so top children holding 3 and 2 parts give 5.
				object iPartCount = 0;
				for (IZElement cIZTopElem = cSceneDoc.GetFirstChild(); cIZTopElem != null; cIZTopElem = cSceneDoc.GetNextChild()) {
					cZElem = cIZTopElem;
					int iCount = Conversions.ToInteger(iPartCount);
					CountParts(cZElem, ref iCount);
					iPartCount = iCount;
				}
				string sMessage = IPROShapeUtils.My.Resources.Resources.SN_COUNTPART;
				sMessage = sMessage.Replace("%i", Conversions.ToString(iPartCount));
				MessageBox.Show(sMessage, "IPROShapeUtils");
			}
			catch(Exception exc3)
			{
				ProjectData.SetProjectError(exc3);
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Adds one for each part, sheet-metal part or facet part, and recurses only into
		/// assemblies, so an assembly itself adds nothing. A null element adds nothing. An assembly
		/// with two parts and a subassembly holding one facet part adds 3.
		/// </summary>
		private void CountParts(IZElement cIZelem, ref int iCount)
		{
			if (cIZelem != null) {
				if ((cIZelem.Type == eZElementType.Z_ELEMENT_PART | cIZelem.Type == eZElementType.Z_ELEMENT_SHEETMETAL_PART | cIZelem.Type == eZElementType.Z_ELEMENT_FACET_PART))
					iCount = iCount + 1;
				if (cIZelem.Type == eZElementType.Z_ELEMENT_ASSEMBLY) {
					for (IZElement cChildElem = cIZelem.GetFirstChild(); cChildElem != null; cChildElem = cIZelem.GetNextChild()) {
						CountParts(cChildElem, ref iCount);
					}
				}
			}
		}

		
		//
		//Update IPROCodeGEN Parts Only 
		//
		public void OnDragDropUpdateIPROCodegenParts(object pDragDropHook)
		{
			IPROMain.IPROLic xIPROLic =new IPROMain.IPROLic();
			long lDate = 0L;
			long lOriginalDate = 0L;
			bool bLic =false;

			// Application lookup and the license gate follow the same steps as
			// OnDragDropCountParts.
			object oApp = NewLateBinding.LateGet(pDragDropHook, null, "application", new object[]{}, null, null, null);
			IZBaseApp cIZApp = null;
			try
			{
				cIZApp = (IZBaseApp) NewLateBinding.LateGet(oApp, null, "ZIronCADApp", new object[]{}, null, null, null);
			}
			catch(Exception exc)
			{
				ProjectData.SetProjectError(exc);
				Exception ex = exc;
				ProjectData.ClearProjectError();
			}
			try
			{
				if(cIZApp == null)
					cIZApp = (IZBaseApp) NewLateBinding.LateGet(oApp, null, "ZInovateApp", new object[]{}, null, null, null);
			}
			catch(Exception exc2)
			{
				ProjectData.SetProjectError(exc2);
				Exception ex2 = exc2;
				ProjectData.ClearProjectError();
			}
			if(xIPROLic.IsIronCADAddinVersion() == true) {
				xIPROLic.SilentMode = false;
				switch (xIPROLic.VerifyIronCADAddInLicense(cIZApp))
				{
					case IPROMain.IPROLic.LicenseAddinType.ValidIPROEvalLicense:
						bLic = true;
						break;
					case IPROMain.IPROLic.LicenseAddinType.ValidIPROStaffLicense:
						bLic = true;
						break;
				}
			}
			else {
				xIPROLic.SilentMode = false;
				lDate = xIPROLic.verifyLicense(Utils.GetAppFolder() + @"\IronPROXT.lic", "", ref lOriginalDate);
				if ((lDate - lOriginalDate) == 15061985L)
					bLic = true;
				else
					bLic = false;
			}
			xIPROLic = null;
			if (bLic == false)
				return;
			if (cIZApp == null)
				return;
			try
			{
				dlgUpdateParts cForm = new dlgUpdateParts();
				// Shift selects the IPROCodeGen-only path; the right-button state is passed only
				// to UpdateAllIPROParts.
				bool bRBDown = Conversions.ToBoolean(NewLateBinding.LateGet(pDragDropHook, null, "RightButtonDown", new object[] { }, null, null, null));
				bool bShftPressed = Conversions.ToBoolean(NewLateBinding.LateGet(pDragDropHook, null, "ShiftPressed", new object[] { }, null, null, null));

				// The host window handle is wrapped so that the progress dialog is shown with the
				// application window as its owner.
				int lhwnd = Conversions.ToInteger(NewLateBinding.LateGet(oApp, null, "hwnd", new object[] { }, null, null, null));

				var cThisW32 = new Win32HWNDWrapper((IntPtr)lhwnd);

				IZSceneDoc cSceneDoc = (IZSceneDoc) cIZApp.ActiveDoc;

				IZElement cZElem = null;
				object oElementCount = 0;
				object oSelected = cSceneDoc.SelectionMgr.GetSelectedElements();
				int iCount;
				// A non-empty selection is updated element by element; with nothing selected, the
				// whole scene tree is scanned.
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(oSelected, null, "length", new object[] { }, null, null, null), 0, false)))
				{
					//Selection Mode
					oElementCount = NewLateBinding.LateGet(oSelected, null, "length", new object[] { }, null, null, null);
					cForm.Show(cThisW32);
					// The progress maximum is the selection length, then oElementCount is reset to
					// 0 so it becomes the running count that the update methods increase.
					cForm.ProgressBar.Maximum = Conversions.ToInteger(oElementCount);
					cForm.ProgressBar.Refresh();
					cForm.Refresh();
					oElementCount = 0;
					if (bShftPressed == false) {
						// The default title collections are loaded into fields only for the
						// all-parts path, so the update calls can read them during this run.
						m_cDefaultTitles = Utils.getDefaultCustomNames();
						m_cDefaultPartTitles = Utils.getDefaultCustomPartNames();
						m_cDefaultAssemblyTitles = Utils.getDefaultCustomAssemblyNames();
					}
					int iLast =Conversions.ToInteger( Operators.SubtractObject(NewLateBinding.LateGet(oSelected, null, "length", new object[] { }, null, null, null), 1));
					for (int z = 0; z <= iLast; z++)
					{
						cZElem = (IZElement) NewLateBinding.LateIndexGet(oSelected, new object[]{z}, null);
						if (bShftPressed == true)
						{
							iCount = Conversions.ToInteger(oElementCount);
							UpdateOnlyIPROCodeGenElements(oApp, cZElem, ref iCount, cForm);
							oElementCount = iCount;
						}
						else
						{
							iCount = Conversions.ToInteger(oElementCount);
							UpdateAllIPROParts(oApp, cZElem, ref iCount, cForm, bRBDown);
							oElementCount = iCount;
						}
					}
					// The dialog is closed and disposed only if it has not been disposed during
					// the loop.
					if (cForm.IsDisposed == false) {
						cForm.Close();
						cForm.Dispose();
					}
					cForm = null;
					// %i in the resource text is replaced by the count accumulated across all
					// update calls.
					string sMessage = IPROShapeUtils.My.Resources.Resources.SNPARTUPDATED.Replace("%i", Conversions.ToString(oElementCount));
					MessageBox.Show(sMessage, "IPROShapeUtils");

					// The title fields are emptied and set to null after the summary, so each run
					// loads them again.
					m_cDefaultTitles.Clear();
					m_cDefaultAssemblyTitles.Clear();
					m_cDefaultPartTitles.Clear();
					m_cDefaultTitles = null ;
					m_cDefaultAssemblyTitles = null;
					m_cDefaultPartTitles = null;
				}
				else
				{
					//Full Open Shape Mode
					//Tree Scan Mode
					//counting parts
					IZElement cIZTopElem = cSceneDoc.GetFirstChild();
					for (; cIZTopElem != null; cIZTopElem = cSceneDoc.GetNextChild()) {
						cZElem = cIZTopElem;
						iCount = Conversions.ToInteger(oElementCount);
						CountParts(cZElem, ref iCount);
						oElementCount = iCount;
					}
					//Parts Count Complete
					cForm.Show(cThisW32);
					cForm.ProgressBar.Maximum = Conversions.ToInteger(Operators.AddObject(oElementCount, 1));
					cForm.ProgressBar.Refresh();
					cForm.Refresh();
					oElementCount = 0;
					if (bShftPressed == false) {
						m_cDefaultTitles = Utils.getDefaultCustomNames();
						m_cDefaultPartTitles = Utils.getDefaultCustomPartNames();
						m_cDefaultAssemblyTitles = Utils.getDefaultCustomAssemblyNames();
					}
					// The update list starts from the top element rather than from the top
					// children used for counting, so its length can differ from the part count.
					// That is why Shift mode resets the maximum to the list length.
					cIZTopElem = cSceneDoc.GetTopElement();
					ArrayList cIZElemList = null;
					if (bShftPressed == true)
					{
						cIZElemList = GetOnlyIPROCodeGenElements(cIZTopElem);
					}
					else
					{
						cIZElemList = GetAllAssemblyElements(cIZTopElem);
					}
					if (bShftPressed == true)
						cForm.ProgressBar.Maximum = cIZElemList.Count;
					int iLast = cIZElemList.Count - 1;
					for (int z = 0; z <= iLast; z++)
					{
						IZElement cListElem = (IZElement) cIZElemList[z];
						if (bShftPressed == true)
						{
							iCount = Conversions.ToInteger(oElementCount);
							UpdateOnlyIPROCodeGenElements(oApp, cListElem, ref iCount, cForm);
							oElementCount = iCount;
						}
						else
						{
							iCount = Conversions.ToInteger(oElementCount);
							UpdateAllIPROParts(oApp, cListElem, ref iCount, cForm, bRBDown);
							oElementCount = iCount;
						}
					}
					cIZElemList.Clear();
					if (cForm.IsDisposed == false) {
						cForm.Close();
						cForm.Dispose();
					}
					cForm = null;
					string sMessage = IPROShapeUtils.My.Resources.Resources.SNPARTUPDATED.Replace("%i", Conversions.ToString(oElementCount));
					MessageBox.Show(sMessage, "IPROShapeUtils");
					m_cDefaultTitles.Clear();
					m_cDefaultAssemblyTitles.Clear();
					m_cDefaultPartTitles.Clear();
					m_cDefaultTitles = null ;
					m_cDefaultAssemblyTitles = null;
					m_cDefaultPartTitles =  null;
				}

			}
			catch(Exception exc3)
			{
				ProjectData.SetProjectError(exc3);
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Starts with the parent itself if getCodeGenEDO accepts it, then adds accepted
		/// descendants in depth-first order, and finally removes linked duplicates. A null parent
		/// gives an empty list.
		/// </summary>
		private ArrayList GetOnlyIPROCodeGenElements(IZElement cIZParent)
		{
			ArrayList cList = new ArrayList();
			if (cIZParent != null) {
				if (getCodeGenEDO(cIZParent) == true)
					cList.Add(cIZParent);
				GetOnlyIPROCodeGenElementsFromAssembly(cIZParent, cList);
			}
			RemoveLinkedFromList(ref cList);
			return cList;
		}

		private void GetOnlyIPROCodeGenElementsFromAssembly(IZElement cIZParent, ArrayList cList)
		{
			// Nested assemblies are searched whether or not getCodeGenEDO accepted them.
			for (IZElement cIZChild = cIZParent.GetFirstChild(); cIZChild != null; cIZChild = cIZParent.GetNextChild()) {
				if (cIZChild != null) {
					if (getCodeGenEDO(cIZChild) == true)
						cList.Add(cIZChild);
					if (cIZChild.Type == eZElementType.Z_ELEMENT_ASSEMBLY)
						GetOnlyIPROCodeGenElementsFromAssembly(cIZChild, cList);
				}
			}
		}

		/// <summary>
		/// Returns the parent followed by every descendant reachable through assemblies, in
		/// depth-first order, for example top, asm1, part1, part2, before linked entries are
		/// pruned.
		/// </summary>
		private ArrayList GetAllAssemblyElements(IZElement cIZParent)
		{
			ArrayList cList = new ArrayList();
			if (cIZParent != null) {
				cList.Add(cIZParent);
				GetElementsFromAssembly(cIZParent, cList);
			}
			RemoveLinkedFromList(ref cList);
			return cList;
		}
		private void GetElementsFromAssembly(IZElement cIZParent, ArrayList cList)
		{
			for (IZElement cIZChild = cIZParent.GetFirstChild(); cIZChild != null; cIZChild = cIZParent.GetNextChild()) {
				if (cIZChild != null) {
					cList.Add(cIZChild);
					if (cIZChild.Type == eZElementType.Z_ELEMENT_ASSEMBLY)
						GetElementsFromAssembly(cIZChild, cList);
				}
			}
		}


		/// <summary>
		/// For each element still in the list, reads its internally linked elements and removes
		/// from the list, by Id, linked entries 1 and upward while keeping entry 0. If A's linked
		/// array is [X, C], C is removed and X is left in place.
		/// </summary>
		private void RemoveLinkedFromList(ref ArrayList cList)
		{
			// iLast is fixed before any removals. The break below stops the loop once z reaches the
			// end of the shrunken list, before the index goes past it.
			int iLast = cList.Count - 1;
			for (int z = 0; z <= iLast; z++)
			{
				IZElement cIZElem = (IZElement) cList[z];
				try
				{
					// A failed cast or lookup for one element is cleared and that element is
					// skipped, but the loop moves on to the next index.
					IZSceneElement cZSceneElem = (IZSceneElement) cIZElem;
					object objLinkedElements = cZSceneElem.GetInternallyLinkedElements();
					// Only linked arrays with more than one entry are processed, because entry 0
					// is never removed.
					if (Conversions.ToBoolean(Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(objLinkedElements, null, "length", new object[] { }, null, null, null), 1, false)))
					{
						int iLastLinked =Conversions.ToInteger(Operators.SubtractObject(NewLateBinding.LateGet(objLinkedElements, null, "length", new object[] { }, null, null, null), 1));
						for (int i = 1; i <= iLastLinked; i++)
						{
							IZElement cLinkedElem = (IZElement) NewLateBinding.LateIndexGet(objLinkedElements, new object[]{i}, null);
							try
							{
								// An Id that cannot be read skips only that linked entry.
								int eID = cLinkedElem.Id;
								RemoveElementFormList(ref cList, eID);
							}
							catch(Exception exc)
							{
								ProjectData.SetProjectError(exc);
								ProjectData.ClearProjectError();
							}
						}
					}
					if (z >= (cList.Count - 1))
						break;
				}
				catch(Exception exc2)
				{
					ProjectData.SetProjectError(exc2);
					ProjectData.ClearProjectError();
				}
			}
		}

		/// <summary>
		/// Scans from the end and removes only the first match it meets, which is the last entry
		/// with that Id. An entry whose Id cannot be read is skipped.
		/// </summary>
		private void RemoveElementFormList(ref ArrayList cList, int iID)
		{
			for (int z = cList.Count - 1; z >= 0; z--)
			{
				IZElement cIZElem = (IZElement) cList[z];
				try
				{
					if (cIZElem.Id == iID) {
						cList.RemoveAt(z);
						break;
					}
				}
				catch(Exception exc)
				{
					ProjectData.SetProjectError(exc);
					ProjectData.ClearProjectError();
				}
			}
		}

	}
}
