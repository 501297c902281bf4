/*
 * Wraps a COM IImage made by an imaging factory from a file, an embedded resource or a Bitmap,
 * caches its pixel size, and draws it onto a Graphics through its device context. Each static
 * factory method creates a fresh NativeImage and hands the COM image to SetNativeImage.
 * SetNativeImage releases any earlier image before storing the new one. Dispose releases the COM
 * object, and GetSize still returns the last cached size afterwards.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using EvreRex.TransparentControls;

internal sealed class NativeImage : IDisposable
{
    private IImage m_Image;
    private Size m_Size;

    public NativeImage()
    {
    }

    public void Dispose()
    {
        if (m_Image != null)
        {
            Marshal.ReleaseComObject(m_Image);
            m_Image = null;
        }
    }

    public static NativeImage FromFile(string fileName)
    {
        NativeImage image = new NativeImage();
        image.SetNativeImage(CreateImageFromFile(fileName));
        return image;
    }

    public static NativeImage FromResource(Assembly assembly, string resourceName)
    {
        NativeImage image = new NativeImage();
        image.SetNativeImage(CreateImageFromResource(assembly, resourceName));
        return image;
    }

    public static NativeImage FromBitmap(Bitmap bitmap)
    {
        NativeImage image = new NativeImage();
        image.SetNativeImage(CreateImageFromBitmap(bitmap));
        return image;
    }

    public void SetNativeImage(IImage image)
    {
        if (m_Image != null)
        {
            Marshal.ReleaseComObject(m_Image);
            m_Image = null;
        }

        m_Image = image;
        // A null image leaves a 0×0 size.
        if (image != null)
        {
            ImageInfo info;
            m_Image.GetImageInfo(out info);
            m_Size = new Size((int)info.Width, (int)info.Height);
            return;
        }

        m_Size = new Size(0, 0);
    }

    private static IImagingFactory CreateImagingFactory()
    {
        // Creates a new factory on each call, from a CLSID string looked up in StringTable.
        return (IImagingFactory)Activator.CreateInstance(Type.GetTypeFromCLSID(new Guid(StringTable.GetString(1078648723))));
    }

    private static IImage CreateImageFromFile(string fileName)
    {
        IImagingFactory factory = CreateImagingFactory();
        IImage image;
        factory.CreateImageFromFile(fileName, out image);
        return image;
    }

    private static IImage CreateImageFromResource(Assembly assembly, string resourceName)
    {
        IImagingFactory factory = CreateImagingFactory();
        IImage image;
        // The cast needs the resource stream to be a MemoryStream. GetBuffer can return a buffer
        // longer than the data, so the stream's Length is passed as the byte count.
        MemoryStream stream = (MemoryStream)assembly.GetManifestResourceStream(resourceName);
        byte[] buffer = stream.GetBuffer();
        factory.CreateImageFromBuffer(buffer, (uint)stream.Length, BufferFlags.None, out image);
        return image;
    }

    private static IImage CreateImageFromBitmap(Bitmap bitmap)
    {
        IImagingFactory factory = CreateImagingFactory();
        IImage image;
        MemoryStream stream = new MemoryStream();
        // The Bitmap is encoded as BMP in memory so the factory can decode it like a file buffer.
        bitmap.Save(stream, ImageFormat.Bmp);
        byte[] buffer = stream.GetBuffer();
        factory.CreateImageFromBuffer(buffer, (uint)stream.Length, BufferFlags.None, out image);
        return image;
    }

    public void Draw(Graphics graphics, Rectangle destination)
    {
        // The HDC must be released before the Graphics is used for anything else.
        IntPtr hdc = graphics.GetHdc();
        m_Image.Draw(hdc, ref destination, IntPtr.Zero);
        graphics.ReleaseHdc(hdc);
    }

    public Size GetSize()
    {
        return m_Size;
    }
}
