namespace interop.ValvaVik
{
	/// <summary>
	/// The enums that the parts and this assembly's own declarations use and no copy declares,
	/// with the members the callers name. The host is not here, so the numbers are this assembly's
	/// own; the three ray-test request types are bits whose sum, 22, is what 042 also sets directly.
	/// </summary>
	public enum eZDocType
	{
		Z_SCENE = 1,
	}

	public enum eZDirtyFlag
	{
		Z_DIRTY_GEOMETRY = 1,
	}

	public enum eZSubSelectionType
	{
		Z_SELECT_SHAPE = 0,
		Z_SELECT_CHILD_ATTACHMENTPT = 1,
	}

	public enum eZMenuEntryType
	{
		Z_ENTRY_STRING = 0,
	}

	public enum eZCurve3DType
	{
		Z_CURVE3D_LINE = 1,
		Z_CURVE3D_FILLET = 2,
	}

	public enum eZRayTestRequestTypes
	{
		ZRAY_TEST_REQUEST_ELEMENTS = 2,
		ZRAY_TEST_REQUEST_GEOMETRIES = 4,
		ZRAY_TEST_REQUEST_INTERSECTION_POINT = 16,
	}

	public enum eZConnCoincidentType
	{
		ZCONN_COINCIDENT_DEFAULT = 0,
	}

	public enum eZEntityType
	{
	}

	public enum eZPointEntityRel
	{
	}

	public enum eZCurve2DType
	{
	}

	public enum eZTDViewType
	{
	}

	public enum eZTDViewScaleType
	{
	}

	public enum eZRibbonElementType
	{
	}
}
