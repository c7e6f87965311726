using System.Drawing;
using System.Reflection;

// ImageLoader is ResourceImages (004) under the names 003 and 007 call it by.
internal static class ImageLoader
{
	public static void a(Assembly assembly, string assemblyName, string imagesResource) => ResourceImages.Initialize(assembly, assemblyName, imagesResource);

	public static Icon a(string name) => ResourceImages.GetIcon(name);

	// A name the program holds no image for (most come from hidden strings) gets the blank placeholder.
	public static Bitmap b(string name)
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

	public static Bitmap GetBitmap(string name) => b(name);

	public static Bitmap Load(string name) => b(name);

	public static object getObject(string name) => b(name);
}
