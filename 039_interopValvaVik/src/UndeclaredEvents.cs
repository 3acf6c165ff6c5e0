namespace interop.ValvaVik
{
	/// <summary>
	/// The event interfaces and handler delegates that the sink helpers and the coclass wrappers of
	/// this assembly name and no copy declares. Each handler takes what its sink helper passes on.
	/// </summary>
	public interface _IZCommandEvents
	{
	}

	public delegate void _IZCommandEvents_OnComboBoxSelectItemEventHandler(int itemIndex, string itemText, out bool handled);

	public interface _IZDrawEvents
	{
	}

	public delegate void _IZDrawEvents_OnPreDrawEventHandler(CZRender render);

	public delegate void _IZDrawEvents_OnPostDrawEventHandler(CZRender render);

	public interface _IZHandleEvents
	{
	}

	public delegate void _IZHandleEvents_OnBeginDragEventHandler(ZHandle handle, int x, int y);

	public delegate void _IZHandleEvents_OnDragEventHandler(ZHandle handle, int x, int y);

	public delegate void _IZHandleEvents_OnEndDragEventHandler(ZHandle handle, int x, int y);

	public interface _IZTDViewEvents
	{
	}

	public interface _IZTDLinkedSceneEvents
	{
	}

	public interface _IZTDLinkedSceneEvents_Event
	{
	}

	public interface _IZTDSheetEvents_Event
	{
	}

	public interface _IZDalraRelSceneDocEvents
	{
	}

	public interface _IZPartProjGeomCollectionEvents_Event
	{
	}

	public interface _IZInteractorEvents_Event
	{
	}
}
