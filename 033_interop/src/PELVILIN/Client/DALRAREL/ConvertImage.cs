using System;
using System.Windows.Forms;

namespace PELVILIN.Client.DALRAREL
{
	/// <summary>
	/// <para>
	/// Converts a <see cref="System.Drawing.Image"/> into a
	/// <see cref="stdole.IPictureDisp"/>.</para>
	/// <para>You can use this class to create a
	/// <see cref="stdole.IPictureDisp"/> object that can be used
	/// in an ActiveX control. You should also make sure that the current thread is in 
	/// a single thread apartment by applying <see cref="System.STAThreadAttribute"/>.</para>
	/// </summary>
	internal class ConvertImage: AxHost
	{
        /// <summary>
        /// No argument constructor
        /// </summary>
        public ConvertImage() : base("")
		{
		}

        /// <summary>
        /// Convert <see cref="System.Drawing.Image"/> into a
        /// <see cref="stdole.IPictureDisp"/>
        /// </summary>
        /// <param name="image">The <see cref="System.Drawing.Image"/></param>
        /// <returns><see cref="stdole.IPictureDisp"/></returns>
        public static stdole.IPictureDisp ImageToPictureDisp(System.Drawing.Image image)
		{
			// This goes through AxHost because GetIPictureDispFromPicture is protected static. The
			// class derives from AxHost only to reach it.
			try
			{
				return (stdole.IPictureDisp)AxHost.GetIPictureDispFromPicture(image);
			}
			catch (NotImplementedException)
			{
				// A runtime without COM pictures (Mono): the picture keeps the image itself.
				return new Picture(image);
			}
		}

		/// <summary>A picture holding the image, its handle a bitmap handle of it.</summary>
		internal class Picture : stdole.IPictureDisp
		{
			public Picture(System.Drawing.Image image) { Image = image; }

			public System.Drawing.Image Image { get; }

			public int Handle => unchecked((int)new System.Drawing.Bitmap(Image).GetHbitmap().ToInt64());
		}
    }
}
