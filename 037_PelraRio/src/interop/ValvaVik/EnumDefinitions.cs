/*
 * Declares two enums whose integer values are passed to the CAD application: one picks a drawing
 * export format, the other a length unit.
 */
namespace interop.ValvaVik
{
/// <summary>
/// The numeric values must stay exactly as the CAD application defines them.
/// </summary>
public enum eZExportDrawingType
{
	/// <summary>
	/// Values run unbroken from 0 to 29, and each DWG release sits directly before its DXF twin,
	/// e.g. 28 and 29.
	/// </summary>
	Z_TD_EXPORT_BMP_WIN = 0,
	Z_TD_EXPORT_BMP_OS2 = 1,
	Z_TD_EXPORT_GIF = 2,
	Z_TD_EXPORT_GIF_INTERLACED = 3,
	Z_TD_EXPORT_JPG = 4,
	Z_TD_EXPORT_DWG_R13 = 5,
	Z_TD_EXPORT_DXF_R13 = 6,
	Z_TD_EXPORT_DWG_R14 = 7,
	Z_TD_EXPORT_DXF_R14 = 8,
	Z_TD_EXPORT_EPS = 9,
	Z_TD_EXPORT_EPS_RLE = 10,
	Z_TD_EXPORT_PCX = 11,
	Z_TD_EXPORT_PNG = 12,
	Z_TD_EXPORT_PNG_INTERLACED = 13,
	Z_TD_EXPORT_TGA = 14,
	Z_TD_EXPORT_TIF = 15,
	Z_TD_EXPORT_TIF_LZW = 16,
	Z_TD_EXPORT_DWG_R2000 = 17,
	Z_TD_EXPORT_DXF_R2000 = 18,
	Z_TD_EXPORT_PDF = 19,
	Z_TD_EXPORT_DWG_R2004 = 20,
	Z_TD_EXPORT_DXF_R2004 = 21,
	Z_TD_EXPORT_DWG_R2007 = 22,
	Z_TD_EXPORT_DXF_R2007 = 23,
	Z_TD_EXPORT_DWG_R2010 = 24,
	Z_TD_EXPORT_DXF_R2010 = 25,
	Z_TD_EXPORT_DWG_R2013 = 26,
	Z_TD_EXPORT_DXF_R2013 = 27,
	Z_TD_EXPORT_DWG_R2018 = 28,
	Z_TD_EXPORT_DXF_R2018 = 29
}
/// <summary>
/// Values run unbroken from 0 to 5, with the metric units before the imperial ones.
/// </summary>
public enum eZLengthUnit
{
	Z_MILLERMETER = 0,
	Z_CENTIMETER = 1,
	Z_METER = 2,
	Z_INCH = 3,
	Z_FOOT = 4,
	Z_YARD = 5
}
}
