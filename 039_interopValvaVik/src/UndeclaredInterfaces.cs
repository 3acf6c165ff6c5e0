namespace interop.ValvaVik
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// The interfaces that the parts and this assembly's own declarations use and no copy declares,
	/// written from their callers with only the members they call. A Z... interface is the coclass
	/// interface of the IZ... interface it extends. They are plain interfaces with no DispIds: no
	/// copy gives their ids, and nothing here is reached through COM.
	/// </summary>
	public interface IZEnvironment
	{
		// AddControlBar and GetRibbonBar as 033's copy declares them; ZEnvironmentClass holds the rest.
		[return: MarshalAs(UnmanagedType.Interface)]
		ZControlBar AddControlBar([In()] [MarshalAs(UnmanagedType.Interface)] ZAddinSite piAddinSite, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrDisplayName);

		[return: MarshalAs(UnmanagedType.Interface)]
		ZRibbonBar GetRibbonBar([In()] eZRibbonBarType eRibbonType);

		eZEnvType EnvType { get; }
	}

	public interface ZEnvironment : IZEnvironment { }

	public interface IZEnvironmentMgr
	{
		ZEnvironment ActiveEnvironment { get; }

		ZEnvironment this[eZEnvType eEnvType] { get; }
	}

	public interface ZEnvironmentMgr : IZEnvironmentMgr { }

	/// <summary>
	/// The add-in site, the frame window and the command bars an add-in fills with its buttons.
	/// </summary>
	public interface ZAddinSite
	{
		IZBaseApp Application { get; }
	}

	public interface ZFrame
	{
		int HWND { get; }

		string Title { get; }
	}

	public interface ZControlBar
	{
		ZControls Controls { get; }
	}

	public interface ZControls
	{
		void Add(ezControlType eType, object piControlDescriptor);
	}

	public interface ZRibbonBar
	{
		void AddButton2(IZControlDescriptor2 piControlDescriptor, bool vbOption);
	}

	public interface IZControlDescriptor2 { }

	public interface ZCommandHandler
	{
		object ControlDescriptor { get; }

		bool Enabled { get; set; }
	}

	public interface ZDockingBar { }

	public interface ZUtility
	{
		object FindLinkedFilesOfHardDriveFile(string bstrFileName, bool vbOption, string bstrWorkingFolder, out object pvarFileName);
	}

	public interface IZDrawingDoc { }

	/// <summary>
	/// Selection, configurations, the scene utility and ray tests.
	/// </summary>
	public interface ZSelectionMgr : IZSelectionMgr { }

	public interface ZConfiguration : IZConfiguration { }

	public interface ZConfigurationMgr : IZConfigurationMgr { }

	public interface IZSceneDocUtility
	{
		IZElement GetElementById(int lId);

		IZArray RayTest(ZRayTestContext piContext);

		void UpdateExcel();
	}

	/// <summary>
	/// The ray a ray test casts; the parts create it with New and fill it in.
	/// </summary>
	[CoClass(typeof(ZRayTestContextClass))]
	public interface ZRayTestContext
	{
		IZMathPoint RayPoint { get; set; }

		IZMathVector RayDirection { get; set; }

		double RayRadius { get; set; }

		int MaxHitNumber { get; set; }

		eZRayTestRequestTypes RayTestRequestTypes { get; set; }
	}

	public interface IZRayTestResult
	{
		IZElement HitElement { get; }

		IZElement HitFeature { get; }
	}

	public interface IZRayTestEntityResult { }

	/// <summary>
	/// An element's size box, connectors, extension objects and parameters.
	/// </summary>
	public interface IZSizeBox
	{
		double Height { get; set; }
	}

	public interface IZConnectorMgr
	{
		int GetConnectorsCount();

		int GetConnectorIdByIndex(int lIndex);

		string GetConnectorNameByIndex(int lIndex);

		ZMathPoint GetConnectorPosition(int lConnectorId);

		ZMathMatrix GetConnectorTransform(int lConnectorId);

		void CreateConnectorConstraint(eZConnCoincidentType eType, int lConnectorId, IZElement piOtherElement, int lOtherConnectorId);
	}

	public interface IZExtensibility
	{
		object GetExtensionObject(string bstrProgId, bool vbCreate);

		void RemoveExtensionObject(string bstrProgId, bool vbOption);
	}

	public interface IZParameterMgr
	{
		int Count { get; }

		IZParameter GetParameter(int lIndex);

		IZParameter GetParameterByName(string bstrName);
	}

	public interface IZParameter
	{
		string Name { get; }

		eZParamType Type { get; }

		double Value { get; }

		string Expression { get; }
	}

	/// <summary>
	/// The part and assembly properties: material, mass, volume and surface area.
	/// </summary>
	public interface IZPartProperty
	{
		double MassDensity { get; }

		double CalculatedMass { get; }

		void GetMaterialName(out string pbstrMaterialName, out bool pvbInherited);

		void SetMaterialName(string bstrMaterialName, bool vbOption);

		void GetMassProperties(double dDensity, bool vbOption, double dAccuracy, out double pdVolume, out double pdMass, out object pvarDispString, out object pvarCGCString);

		double GetSurfaceArea(double dAccuracy, out double pdOut);

		double GetVolume(double dAccuracy, out double pdOut);
	}

	public interface IZAssemblyProperty
	{
		void GetMassProperties(double dDensity, bool vbOption, double dAccuracy, out double pdVolume, out double pdMass, out object pvarDispString, out object pvarCGCString);

		double GetSurfaceArea(double dAccuracy, out double pdOut);

		double GetVolume(double dAccuracy, out double pdOut);
	}

	/// <summary>
	/// Attribute sets (on the application, a document or an element) and custom properties.
	/// </summary>
	public interface IZAttributeMgr
	{
		IZAttributeSet GetAttributeSet(string bstrName);

		IZAttributeSet CreateAttributeSet(string bstrName);

		void RemoveAttributeSet(string bstrName);
	}

	public interface ZAttributeMgr : IZAttributeMgr { }

	public interface IZAttributeSet
	{
		int Count { get; }

		ZAttribute Item(object varIndex);

		void Add(string bstrName, object varValue, bool vbOption);

		void Delete(string bstrName);
	}

	public interface IZAttribute
	{
		string AttributeName { get; }

		object AttributeValue { get; set; }
	}

	public interface ZAttribute : IZAttribute { }

	public interface IZCustomPropMgr
	{
		int Count { get; }

		void GetAt(int lIndex, out string pbstrName, out object pvarValue);

		object GetValueByName(string bstrName);

		void SetValueAt(int lIndex, object varValue);

		void SetValueByName(string bstrName, object varValue);

		void AddCustomProp(string bstrName, object varValue, bool vbOption);
	}

	public interface ZCustomPropMgr : IZCustomPropMgr { }

	public interface IZCustomDocPropertiesMgr
	{
		int PropertyCount { get; }

		[IndexerName("Item")]
		object this[object varIndex] { get; }
	}

	/// <summary>
	/// The application's options and set-ups; General gives the dialog settings (DialogPrecision).
	/// </summary>
	public interface IZBaseAppOptions
	{
		object General { get; }
	}

	public interface IZBaseAppSetups
	{
		bool SilentMode { get; set; }
	}

	/// <summary>
	/// ZArray: the host's list; Count and Get answer through out parameters.
	/// </summary>
	public interface IZArray
	{
		void Count(out int plCount);

		void Get(int lIndex, out object pvarItem);
	}

	public interface ZArray : IZArray { }

	/// <summary>
	/// Points, vectors and matrices. The parts create the coclasses with New, so each names a
	/// managed class (MathObjects.cs).
	/// </summary>
	[CoClass(typeof(ZMathPointClass))]
	public interface ZMathPoint : IZMathPoint { }

	public interface IZMathVector
	{
		double X { get; set; }

		double Y { get; set; }

		double Z { get; set; }

		ZMathVector Copy();

		void TransformBy(IZMathMatrix piMatrix);
	}

	[CoClass(typeof(ZMathVectorClass))]
	public interface ZMathVector : IZMathVector { }

	public interface IZMathMatrix
	{
		object Data { get; }

		void GetTranslation(out double pdX, out double pdY, out double pdZ);

		void SetTranslation(double dX, double dY, double dZ);

		void MultiplyBy(IZMathMatrix piMatrix);

		void Invert();

		void GetRotationAngleAxis(out double pdAngle, out IZMathVector ppiAxis);
	}

	[CoClass(typeof(ZMathMatrixClass))]
	public interface ZMathMatrix : IZMathMatrix { }

	public interface IZMathUtility
	{
		ZMathPoint CreateMathPoint(object varCoordinates = null);

		ZMathVector CreateMathVector(object varCoordinates = null);

		ZMathMatrix CreateRotationMathMatrixAboutAxis(double dAngle, IZMathPoint piPoint, IZMathVector piAxis);

		ZMathMatrix CreateMathMatrixTransformPointVectorTo(IZMathPoint piFromPoint, IZMathVector piFromVector, IZMathPoint piToPoint, IZMathVector piToVector);
	}

	/// <summary>
	/// Extension data objects: the element callbacks an EDO answers, and its persistence.
	/// </summary>
	public interface IZExtensionDataObject
	{
		string Name { get; }

		string Description { get; }

		string Developer { get; }

		void OnInitialized(IZElement piElement);

		void OnLoadCompleted(IZElement piElement);
	}

	public interface IZEDOSelectionCallback
	{
		void OnSelect(IZElement piElement, ref bool pvbOverride);

		void OnDeselect(IZElement piElement, ref bool pvbOverride);
	}

	public interface IZEDOInteractionCallback
	{
		void OnPopupMenu(IZElement piElement, long lHWND, int lClientX, int lClientY, eZSubSelectionType eSelType, ZMenu piMenu, ref bool pvbOverride);

		void OnMenuCommand(IZElement piElement, int lCommandID);
	}

	public interface IZEDOTriballCallback
	{
		void OnPreTriballCopy(IZElement piElementToBeCopied, ref bool pvbHandled);

		void OnPostTriballCopy(IZElement piNewElement, ref bool pvbHandled);

		void OnPreTriballMove(IZElement piElement, ref bool pvbHandled);

		void OnPostTriballMove(IZElement piElement, ref bool pvbHandled);
	}

	public interface IZEDODragAndDropCallback
	{
		void OnDrop(IZElement piDroppedElement, IZRayTestResult piHitResult, int lKeyState);

		void OnCruiseDrop(IZElement piDroppedElement, IZRayTestResult piHitResult, int lKeyState);

		void OnHit(IZElement piDroppedElement, IZRayTestResult piHitResult, int lKeyState);

		void OnCruiseHit(IZElement piDroppedElement, IZRayTestResult piHitResult, int lKeyState);
	}

	public interface IZEDOTreeBrowserCallback
	{
		void OnDrawCustomIcon(IZElement piElement, ref stdole.IPictureDisp sPiSmallIcon, ref bool pVbAppend);
	}

	public interface ZMenu
	{
		IZMenuEntry InsertMenuItem(int lPosition, int lCommandID, eZMenuEntryType eType);
	}

	public interface IZMenuEntry
	{
		string Text { get; set; }

		string Description { get; set; }
	}

	public interface IPersist
	{
		void GetClassID(out Guid pClassID);
	}

	public interface IPersistStream : IPersist
	{
		new void GetClassID(out Guid pClassID);

		void IsDirty();

		void Load(IStream pstm);

		void Save(IStream pstm, int fClearDirty);

		void GetSizeMax(out _ULARGE_INTEGER pcbSize);
	}

	public interface IStream { }

	public struct _ULARGE_INTEGER { }

	/// <summary>
	/// Types that only the declarations of this assembly name: geometry of drawings, lights,
	/// textures, the interactor and the drawing (TD) objects.
	/// </summary>
	public interface IZInteractor
	{
		void Start();

		void Stop();
	}

	public interface CZInteractor : IZInteractor { }

	public interface CZRender { }

	public interface ZHandle { }

	public interface ZSurfaceFinish : IZSurfaceFinish { }

	public interface ZTexture : IZTexture { }

	public interface ZPolyMesh : IZPolyMesh { }

	public interface ZLight : IZLight { }

	public interface ZLightMgr : IZLightMgr { }

	public interface ZAnnotation3DMgr : IZAnnotation3DMgr { }

	public interface IZCurve2D { }

	public interface IZEllipse2D { }

	public interface ZEllipse2D : IZEllipse2D { }

	public interface IZEllipticalArc2D { }

	public interface ZEllipticalArc2D : IZEllipticalArc2D { }

	public interface IZEntity { }

	public interface ZEntity : IZEntity { }

	public interface IZEntityHighlight { }

	public interface ZEntityHighlight : IZEntityHighlight { }

	public interface IZPartProjGeomCollection { }

	public interface ZPartProjGeomCollection : IZPartProjGeomCollection { }

	public interface IZTDSheet { }

	public interface ZTDSheet : IZTDSheet { }

	public interface ZTDView { }

	public interface IZTDStyle
	{
		string Name { get; set; }

		int Id { get; }
	}

	public interface IZTDStyleMgr { }

	public interface ZTDStyLayer : IZTDLayer { }

	public interface ZTDStyLayerMgr : IZTDLayerMgr { }

	public interface IZTDText { }

	public interface ZTDText : IZTDText { }

	public interface IZTDTableManager { }

	public interface ZTDTableManager : IZTDTableManager { }

	public interface IZTDExportControl { }

	public interface ZTDExportControl : IZTDExportControl { }

	public interface IZTDPDFExportManager { }

	public interface ZTDPDFExportManager : IZTDPDFExportManager { }

	public interface IZTDLinkedScene { }

	public interface ZTDLinkedScene : IZTDLinkedScene { }

	public interface ZBOMTableDefinition { }
}
