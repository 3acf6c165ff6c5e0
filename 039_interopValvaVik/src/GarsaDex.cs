namespace interop.ValvaVik
{
	/// <summary>
	/// The enums of 040's interop copy (interop/ValvaVik/GarsaDex.vb, Visual Basic) that no other
	/// copy declares, in C# with the same names and values. Its other enums are built from the
	/// fuller copies in 033, 037 and 038.
	/// </summary>
	public enum eZImageFormat
	{
		Z_IMAGE_BMP = 0x1,
		Z_IMAGE_JPG = 0x3,
		Z_IMAGE_TIF = 0x7,
		Z_IMAGE_GIF = 0x9,
	}

	public enum eZParamType
	{
		Z_PARAMETER_TYPE_NONE = 0,
		Z_PARAMETER_TYPE_LENGTH = 1,
		Z_PARAMETER_TYPE_ANGLE = 2,
		Z_PARAMETER_TYPE_SCALAR = 3,
	}

	public enum eZMassUnit
	{
		Z_GRAM = 0x0,
		Z_KILOGRAM = 0x1,
		Z_OUNCE = 0x2,
		Z_POUND = 0x3,
	}

	public enum eZKernelType
	{
		Z_KERNEL_NOKERNEL = 0,
		Z_KERNEL_ACIS = 1,
		Z_KERNEL_PARASOLID = 2,
		Z_KERNEL_LITE = 3,
	}
}
