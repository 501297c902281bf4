/*
 * Holds one NativeImage loaded from a file or an assembly resource, plus a separate Bitmap and an
 * owner name. Dispose releases the image and bitmap held at that moment. The file and resource
 * setters both write the same image field, so the last load wins, and an image or bitmap that gets
 * replaced is not disposed here.
 */
using System;
using System.Drawing;
using System.Reflection;

internal sealed class ResourceImage : IDisposable
{
	private NativeImage image;

	private string imageFileName;

	private string resourceName;

	private Bitmap bitmap;

	private string ownerName;

	public ResourceImage()
	{
	}

	internal NativeImage GetImage()
	{
		return image;
	}

	internal void SetImage(NativeImage value)
	{
		image = value;
	}

	public string GetImageFileName()
	{
		return imageFileName;
	}

	public void SetImageFileName(string value)
	{
		imageFileName = value;
		if (imageFileName != null && !IsWindowsCe())
		{
			// The path is the directory of the executing assembly's CodeBase, then a StringTable
			// entry, then the given name; the load happens only when IsWindowsCe() returns false.
			string text = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase);
			string text2 = text + StringTable.GetString(1078648830) + value;
			SetImage(NativeImage.FromFile(text2));
		}
	}

	protected bool HasImageFileName()
	{
		return imageFileName != null && !string.Empty.Equals(imageFileName);
	}

	public string GetResourceName()
	{
		return resourceName;
	}

	public void SetResourceName(string value)
	{
		resourceName = value;
		if (!IsWindowsCe() && value != null)
		{
			// The resource is looked up in the assembly that called this method; a null name keeps
			// the current image.
			Assembly callingAssembly = Assembly.GetCallingAssembly();
			SetImage(NativeImage.FromResource(callingAssembly, resourceName));
		}
	}

	protected bool HasResourceName()
	{
		return resourceName != null && !string.Empty.Equals(resourceName);
	}

	public Bitmap GetBitmap()
	{
		return bitmap;
	}

	public void SetBitmap(Bitmap value)
	{
		bitmap = value;
	}

	protected bool HasBitmap()
	{
		return bitmap != null;
	}

	public string GetOwnerName()
	{
		return ownerName;
	}

	public void SetOwnerName(string value)
	{
		ownerName = value;
	}

	protected bool HasOwnerName()
	{
		return ownerName != null && !string.Empty.Equals(ownerName);
	}

	public void Dispose()
	{
		if (image != null)
		{
			image.Dispose();
			image = null;
		}
		if (bitmap != null)
		{
			bitmap.Dispose();
			bitmap = null;
		}
	}

	protected bool IsWindowsCe()
	{
		return Environment.OSVersion.Platform != PlatformID.WinCE;
	}
}
