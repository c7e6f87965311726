using System.Drawing;
using System.Reflection;

// ImageLoader is ResourceImages (004) under the names 003 and 007 call it by.
internal static class ImageLoader
{
	public static void a(Assembly assembly, string assemblyName, string imagesResource) => ResourceImages.Initialize(assembly, assemblyName, imagesResource);

	public static Icon a(string name) => ResourceImages.GetIcon(name);

	public static Bitmap b(string name) => ResourceImages.GetBitmap(name);

	public static Bitmap GetBitmap(string name) => ResourceImages.GetBitmap(name);

	public static Bitmap Load(string name) => ResourceImages.GetBitmap(name);

	public static object getObject(string name) => ResourceImages.GetBitmap(name);
}
