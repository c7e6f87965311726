using System.Drawing;

// The program's images (ResourceImages), where a missing one reads as the blank placeholder.
internal static class ImageLoader
{
	// A name the program holds no image for (most come from hidden strings) gets the blank placeholder.
	public static Bitmap GetBitmap(string name)
	{
		try
		{
			return ResourceImages.GetBitmap(name);
		}
		catch (System.Exception)
		{
			return ResourceImages.GetBitmap("");
		}
	}
}
