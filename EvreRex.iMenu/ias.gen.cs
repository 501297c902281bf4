/*
 * Loads images through a native imaging COM factory from files, manifest resources, memory
 * streams, byte arrays or bitmaps, and draws them onto a Graphics device context. Most literal
 * strings used here, such as the factory CLSID, registry paths and text separators, come from
 * StringLookup, which decodes entries from an embedded resource on first use and caches them. The
 * trial check runs IsTrialValid, then ReadStartDate, ParseDate and ExpiryCrypto.ParseExpiry; on
 * first run it runs StartTrial, FormatDate, FormatExpiry and StoreStartDate. Text drawing runs
 * DrawText, then DrawTextWithBrush, which wraps with WrapText, WrapSections and WrapWords before
 * drawing line by line. The remaining types handle Windows CE LEDs, AlphaBlend, tick timing and
 * two attribute holders.
 */
using EvreRex.TransparentControls;

/// <summary>
/// Holds at most one COM image reference at a time; SetImage and Dispose release it, so callers
/// must not release the underlying object themselves.
/// </summary>
internal sealed class NativeImage : System.IDisposable {
	private EvreRex.TransparentControls.IImage image;
	/// <summary>
	/// Pixel size cached from GetImageInfo when the image is set; 0x0 while no image is held.
	/// </summary>
	private System.Drawing.Size size;
	
	public NativeImage() {
	}
	
	public void Dispose() {
		if(null != image) {
			// Setting the field to null after release makes a second Dispose call do nothing.
			System.Runtime.InteropServices.Marshal.ReleaseComObject(image);
			image = null;
		}
	}
	
	/// <summary>
	/// Each From* factory builds an empty wrapper and routes the loaded image through SetImage, so
	/// the cached size is filled in the same way for every source.
	/// </summary>
	public static NativeImage FromFile(string fileName) {
		NativeImage result = new NativeImage();
		result.SetImage(LoadFromFile(fileName));
		return result;
	}
	
	public static NativeImage FromResource(System.Reflection.Assembly assembly, string name) {
		// Lets callers pass a partial resource name, for example just the file name, instead of
		// the full manifest name.
		string resourceName = FindResourceName(assembly, name);
		NativeImage result = new NativeImage();
		result.SetImage(LoadFromResource(assembly, resourceName));
		return result;
	}
	
	public static NativeImage FromStream(System.IO.MemoryStream stream) {
		NativeImage result = new NativeImage();
		result.SetImage(LoadFromStream(stream));
		return result;
	}

	public static NativeImage FromBytes(byte[] data) {
		NativeImage result = new NativeImage();
		result.SetImage(LoadFromBytes(data));
		return result;
	}
	
	/// <summary>
	/// Scans names in the order GetManifestResourceNames returns them and returns the first one
	/// that equals or contains name, so an exact match only wins if no containing name comes before
	/// it. For example, "logo.png" against ["App.logo.png"] yields "App.logo.png". With no match,
	/// name is returned unchanged.
	/// </summary>
	internal static string FindResourceName(System.Reflection.Assembly assembly, string name) {
		foreach(string resourceName in assembly.GetManifestResourceNames()) {
			if(resourceName.Equals(name)) {
				return name;
			} else {
				if(resourceName.IndexOf(name) > -1) {
					return resourceName;
				}
			}
		}

		return name;
	}

	public static NativeImage FromBitmap(System.Drawing.Bitmap bitmap) {
		NativeImage result = new NativeImage();
		result.SetImage(LoadFromBitmap(bitmap));
		return result;
	}
	
	public void SetImage(EvreRex.TransparentControls.IImage newImage) {
		// The previous image is released before the new one is stored, so replacing an image does
		// not keep two COM references alive.
		if(null != image) {
			System.Runtime.InteropServices.Marshal.ReleaseComObject(image);
			image = null;
		}
		
		image = newImage;
		
		if(null != newImage) {
			ImageInfo info;
			image.GetImageInfo(out info);
			// Width and height are read as unsigned and cast to int for System.Drawing.Size.
			size = new System.Drawing.Size((int)info.Width, (int)info.Height);
			
		} else {
			size = new System.Drawing.Size(0, 0);
		}
	}
	
	/// <summary>
	/// A fresh imaging factory COM object is created for every load, using the CLSID text produced
	/// by StringLookup.
	/// </summary>
	private static EvreRex.TransparentControls.IImagingFactory CreateFactory() {
		return (EvreRex.TransparentControls.IImagingFactory)System.Activator.CreateInstance(System.Type.GetTypeFromCLSID(new System.Guid(StringLookup.LookupString(304528480))));
	}
	
	private static EvreRex.TransparentControls.IImage LoadFromFile(string fileName) {
		EvreRex.TransparentControls.IImagingFactory factory = CreateFactory();
		EvreRex.TransparentControls.IImage result;
		factory.CreateImageFromFile(fileName, out result);
		return result;
	}
	
	private static EvreRex.TransparentControls.IImage LoadFromResource(System.Reflection.Assembly assembly, string resourceName) {
		EvreRex.TransparentControls.IImagingFactory factory = CreateFactory();
		EvreRex.TransparentControls.IImage result;
		// The cast requires the resource stream to be a MemoryStream; any other stream type throws
		// InvalidCastException.
		System.IO.MemoryStream stream = (System.IO.MemoryStream)assembly.GetManifestResourceStream(resourceName);
		// GetBuffer returns the underlying array, which can be longer than the data, so the
		// factory is given stream.Length rather than buffer.Length.
		byte[] buffer = stream.GetBuffer();
		factory.CreateImageFromBuffer(buffer, (uint)stream.Length, BufferFlags.None, out result);
		return result;
	}
	
	private static EvreRex.TransparentControls.IImage LoadFromStream(System.IO.MemoryStream source) {
		EvreRex.TransparentControls.IImagingFactory factory = CreateFactory();
		EvreRex.TransparentControls.IImage result;
		System.IO.MemoryStream stream = source;
		// The whole buffer is passed from offset 0, so the stream's current Position is ignored.
		byte[] buffer = stream.GetBuffer();
		factory.CreateImageFromBuffer(buffer, (uint)(stream.Length), BufferFlags.None, out result);
		return result;
	}
 
	private static EvreRex.TransparentControls.IImage LoadFromBytes(byte[] data) {
		EvreRex.TransparentControls.IImagingFactory factory = CreateFactory();
		EvreRex.TransparentControls.IImage result;
		factory.CreateImageFromBuffer(data, (uint)data.Length, BufferFlags.None, out result);
		return result;
	}

	private static EvreRex.TransparentControls.IImage LoadFromBitmap(System.Drawing.Bitmap bitmap) {
		EvreRex.TransparentControls.IImagingFactory factory = CreateFactory();
		EvreRex.TransparentControls.IImage result;
		
		System.IO.MemoryStream stream = new System.IO.MemoryStream();
		// The bitmap is re-encoded as BMP in memory so the factory can decode it like any other
		// image buffer.
		bitmap.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp);
		byte[] buffer = stream.GetBuffer();
		factory.CreateImageFromBuffer(buffer, (uint)(stream.Length), BufferFlags.None, out result);
		return result;
	}
	
	public void Draw(System.Drawing.Graphics graphics, System.Drawing.Rectangle bounds) {
		// GetHdc locks the Graphics object, so no other Graphics call may run until ReleaseHdc. An
		// image must have been set, because image is dereferenced directly.
		System.IntPtr hdc = graphics.GetHdc();
		image.Draw(hdc, ref bounds, System.IntPtr.Zero);
		graphics.ReleaseHdc(hdc);
	}

	public System.Drawing.Size GetSize() {
		return size;
	}
}

/// <summary>
/// Decodes strings by numeric id from an embedded resource and caches each one. The first miss
/// opens the resource and reads the key setup, and each entry is then located, unmasked, optionally
/// decompressed and converted to text.
/// </summary>
internal static class StringLookup {
	/// <summary>
	/// Sized for 42 entries, the same count at which LookupString closes the reader and drops the
	/// key material.
	/// </summary>
	private static readonly System.Collections.Generic.Dictionary<int, string> cache = new System.Collections.Generic.Dictionary<int, string>(42);
	private static System.IO.BinaryReader reader;
	private static byte[] sharedKey;
	private static short keyLength;
	private static int state;
	private static byte[] publicKeyToken;

	[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
	internal static string LookupString(int id) {
		string result;

		// The lock serializes every access to the shared reader, keys and cache.
		lock(cache) {
			int position;
			int header;
			byte[] key;

			// An entry can redirect to another id; the loop then retries with that id, checking
			// the cache first.
			while(true) {
				if(cache.TryGetValue(id, out result)) {
					return result;
				}

				// The resource starts with a masked 16-bit length. Zero means each entry carries
				// its own key, with a fixed length or a per-entry length when keyLength is -1. Any
				// other value is the length of one shared key used for all entries.
				if(null == reader) {
					System.Reflection.Assembly assembly = System.Reflection.Assembly.GetExecutingAssembly();
					state = 1610370;
					System.IO.Stream stream = assembly.GetManifestResourceStream("\u2003\u2003\u2006\u2002\u2004\u2002\u2004\u2005\u200A\u2009");
					reader = new System.IO.BinaryReader(stream);
					short sharedLength = (short)(reader.ReadInt16() ^ 10111);
					
					if(0 == sharedLength) {
						keyLength = (short)(reader.ReadInt16() ^ 30638);
					} else {
						sharedKey = reader.ReadBytes(sharedLength);
					}

					System.Reflection.AssemblyName assemblyName = assembly.GetName();
					publicKeyToken = assemblyName.GetPublicKeyToken();
					
					// An empty public key token is treated the same as having none, so the extra
					// token mask below is not applied from an empty array.
					if(null != publicKeyToken && 0 == publicKeyToken.Length) {
						publicKeyToken = null;
					}

					state = state & 268435314 ^ 6788;
				}

				// The id, XOR-masked, is the byte offset of the entry within the resource.
				position = id ^ 304528484;
				reader.BaseStream.Position = position;

				if(null != sharedKey) {
					key = sharedKey;
				} else {
					short length;

					// A keyLength of -1 means each entry stores its own masked key length just
					// before the key, and a length of 0 leaves key null.
					if(-1 == keyLength) {
						length = (short)(reader.ReadInt16() ^ 24984 ^ position);
					} else {
						length = keyLength;
					}

					if(0 == length) {
						key = null;
					} else {
						key = reader.ReadBytes(length);
					}
				}

				// After unmasking, the header's top bit marks one-byte-per-character text, the
				// next bit marks compressed data, and the low 30 bits give the stored byte count.
				// The value -2 marks a redirect.
				header = reader.ReadInt32() ^ position ^ (-1016569750 ^ -422471473);

				if(-2 != header) {
					break;
				}

				byte[] redirect = reader.ReadBytes(4);
				// The four redirect bytes are assembled in the order 1, 0, 2 as the byte order
				// from high to low: byte 1 supplies the top 8 bits, byte 0 bits 8 to 15, and byte
				// 2 the lowest bits, with byte 3 shifted by 16.
				id = (redirect[2] | (redirect[3] << 16) | (redirect[0] << 8) | (redirect[1] << 24)) ^ -632944805;
			}

			bool isAscii = 0 != (header & int.MinValue);
			bool isCompressed = 0 != (header & 1073741824);
			// 1073741823 is 0x3FFFFFFF, which strips both flag bits and leaves only the byte
			// count.
			header &= 1073741823;
			byte[] data = ByteCipher.Transform(key, reader.ReadBytes(header));

			if((null != publicKeyToken) != (1607814 != state)) {
				// Each byte is XORed with a public key token byte rotated left by 3 bits, cycling
				// through the first 8 token bytes with index & 7. For example, a token byte of
				// 0x81 becomes the mask 0x0C.
				for(int index = 0; index < header; index++) {
					byte mask = publicKeyToken[index & 7];
					mask = (byte)((mask << 3) | (mask >> (8 - 3)));
					data[index] = (byte)(data[index] ^ mask);
				}
			}

			int check = state - 12;
			byte[] plain;
			int plainLength;

			if(!isCompressed) {
				plain = data;
				plainLength = header;
			} else {
				// A compressed payload starts with its 4-byte decompressed length in the byte
				// order 1, 0, 3, 2 from high to low; the compressed stream itself begins at offset
				// 4.
				plainLength = (data[2] | (data[0] << 16) | (data[3] << 8) | (data[1] << 24));
				plain = new byte[plainLength];
				Uncompress(data, 4, plain);
			}

			if(isAscii && 1607802 == check) {
				// One-byte entries are widened byte by byte to characters; all other entries are
				// read as UTF-16 little-endian through Encoding.Unicode.
				char[] chars = new char[plainLength];
				
				for(int index = 0; index < plainLength; index++) {
					chars[index] = (char)plain[index];
				}
				
				result = new string(chars);
			} else {
				result = ((System.Text.Encoding.Unicode).GetString(plain, 0, plain.Length));
			}

			check += (127 + (check & 3)) << 5;
			
			if(1611930 != check) {
				result = ((id + header) ^ 936568 ^ (check & 1293)).ToString("X");
			}
			
			// Interning makes repeated lookups of equal text share one string instance.
			result = (string.Intern(result));
			cache.Add(id, result);

			// Once 42 entries are cached, the reader and keys are dropped. Any later miss finds
			// reader null and reinitializes from the resource.
			if(42 == cache.Count) {
				reader.Close();
				reader = null;
				publicKeyToken = null;
				sharedKey = null;
			}
		}

		return result;
	}
	
	/// <summary>
	/// Decompresses an LZ-style stream. A control byte precedes each group of 8 items, and its bits
	/// are read from lowest to highest. A clear bit copies one literal byte. A set bit reads a
	/// two-byte back-reference with length equal to the first byte shifted right by 2, plus 3 (3 to
	/// 66), and an offset equal to the low 10 bits of both bytes (0 to 1023). For example, the
	/// bytes 0x0D 0x05 give length 6 and offset 261. Returns -1 when a reference points before the
	/// output start.
	/// </summary>
	private static int Uncompress(byte[] input, int inputOffset, byte[] output) {
		int outputOffset = 0;
		int controlByte = 0;
		int controlMask = 128;
		int outputLength = output.Length;

		while(outputOffset < outputLength) {
			// controlMask starts at 128, so the first shift reaches 256 and loads the first
			// control byte before any item is read.
			if((controlMask = controlMask << 1) == 256) {
				controlMask = 1;
				controlByte = input[inputOffset++];
			}

			if(0 == (controlByte & controlMask)) {
				output[outputOffset++] = input[inputOffset++];
			} else {
				int length = ((input[inputOffset] >> 2) + 3);
				int offset = (((input[inputOffset] << 8) | input[inputOffset + 1]) & 1023);
				inputOffset += 2;
				int srcOffset = outputOffset - offset;

				if(srcOffset < 0) {
					return -1;
				}

				// Bytes are copied one at a time, so an offset shorter than the length repeats a
				// run. The copy also stops at the end of the output buffer even if the length is
				// not used up.
				while(--length >= 0 && outputOffset < outputLength) {
					output[outputOffset++] = output[srcOffset++];
				}
			}
		}

		return 0;
	}
}

/// <summary>
/// Tracks a 30-day trial whose start date is stored in the current user's registry, encrypted by
/// ExpiryCrypto, under a value name built from the name given to the constructor.
/// </summary>
internal sealed class TrialTracker {
	private string name;

	public TrialTracker(string name) {
		this.name = name;
	}

	/// <summary>
	/// Store the trial start date in the registry.
	/// </summary>
	private void StoreStartDate(string value) {
		// Opens the parent key writable; CreateSubKey makes sure the trial subkey exists before it
		// is reopened for writing.
		Microsoft.Win32.RegistryKey rootKey = (Microsoft.Win32.Registry.CurrentUser).OpenSubKey(StringLookup.LookupString(304529161), true);
		rootKey.CreateSubKey(StringLookup.LookupString(304529176));
		Microsoft.Win32.RegistryKey trialKey = rootKey.OpenSubKey(StringLookup.LookupString(304529176), true);
		string valueName = name + StringLookup.LookupString(304529384);
		rootKey.CreateSubKey(valueName);
		trialKey.SetValue(valueName, value);
		trialKey.Close();
		rootKey.Close();
	}
	
	/// <summary>
	/// Get the trial start date from the registry.
	/// </summary>
	private string ReadStartDate() {
		// Reads with a read-only open; a missing key means no trial has been recorded yet, and
		// null is returned.
		Microsoft.Win32.RegistryKey trialKey = (Microsoft.Win32.Registry.CurrentUser).OpenSubKey(StringLookup.LookupString(304529395));

		if(null == trialKey) {
			return null;
		}
		
		string value = (string)(trialKey.GetValue(name + StringLookup.LookupString(304529384)));
		trialKey.Close();
		return value;
	}

	/// <summary>
	/// A missing or empty stored value starts a new trial and reports 30 days. An unreadable value
	/// is reported as invalid with 0 days. Otherwise the trial is valid when the start date is on
	/// or before today and today is on or before start plus 30 days. For example, a start 10 days
	/// ago gives 20 days left and true. A start date later than today gives false.
	/// </summary>
	public bool IsTrialValid(out int daysLeft) {
		daysLeft = 0;
		string stored = ReadStartDate();
		
		if(null == stored || string.Empty.Equals(stored)) {
			StartTrial();
			daysLeft = 30;
			return true;
		}

		System.DateTime startDate = ParseDate(stored);

		if(System.DateTime.MaxValue.Equals(startDate)) {
			return false;
		}

		System.DateTime endDate = startDate.AddDays(30);
		System.TimeSpan remaining = endDate - System.DateTime.Today;
		daysLeft = remaining.Days;
		return -1 < System.DateTime.Today.CompareTo(startDate) && 1 > System.DateTime.Today.CompareTo(endDate);
	}
	
	private void StartTrial() {
		string value = FormatDate(System.DateTime.Today);
		StoreStartDate(value);
	}
	
	/// <summary>
	/// Any decryption or parse failure is turned into DateTime.MaxValue, the value IsTrialValid
	/// checks for.
	/// </summary>
	internal System.DateTime ParseDate(string value) {
		System.DateTime result = System.DateTime.MaxValue;

		try {
			result = ExpiryCrypto.ParseExpiry(value);
		} catch(System.Exception) {
		}

		return result;
	}

	internal string FormatDate(System.DateTime date) {
		return ExpiryCrypto.FormatExpiry(date);
	}
}

internal sealed partial class LedController {
	/// <summary>
	/// Stays 0 off Windows CE, so SetLedState loops no times there.
	/// </summary>
	private int ledCount;
	private sealed class LedSettings {
		public uint ledNumber;
		public uint ledState;
		public int Reserved1;
		public int Reserved2;
		public int Reserved3;
		public int Reserved4;
		public int Reserved5;
	}

	private sealed class LedDeviceInfo {
		public int Count;
	}

	[System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint = "NLedGetDeviceInfo")]
	private static extern bool NLedGetDeviceInfo(uint id, LedDeviceInfo info);
	
	[System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint = "NLedSetDevice")]
	private static extern bool NLedSetDevice(uint id, LedSettings settings);

	public LedController() {
		// LED controls - only supported on Windows CE devices.
		if(System.PlatformID.WinCE != System.Environment.OSVersion.Platform) {
			return;
		}
		
		ledCount = GetLedCount();
	}
	
	public void SetLedState(LedState state) {
		try {
			LedSettings settings = new LedSettings();
			// The enum value is stored as the raw state number, and the same settings object is
			// reused for every LED with only ledNumber changed.
			settings.ledState = (uint)(int)state;
			
			for(int index = 0; index < ledCount; index++) {
				settings.ledNumber = (uint)index;
				NLedSetDevice(2, settings);
			}
		} catch(System.MissingMethodException) {
		}
	}
	
	/// <summary>
	/// Turns the LEDs on, blocks the calling thread for duration milliseconds, then turns them off.
	/// </summary>
	public void Blink(int duration) {
		if(System.PlatformID.WinCE != System.Environment.OSVersion.Platform) {
			return;
		}
		
		try {
			SetLedState(LedState.On);
			System.Threading.Thread.Sleep(duration);
			SetLedState(LedState.Off);
		} catch(System.MissingMethodException) {
		}
	}
	
	private int GetLedCount() {
		int count = 0;
	
		try {
			LedDeviceInfo info = new LedDeviceInfo();
			
			// A false return from NLedGetDeviceInfo leaves the count at 0.
			if(NLedGetDeviceInfo(0, info)) {
				count = info.Count;
			}
		} catch(System.MissingMethodException) {
		}

		return count;
	}	
}

/// <summary>
/// Exposes the coredll AlphaBlend export; the BlendFunction argument is passed by value.
/// </summary>
internal sealed class BlendNative {
	public BlendNative() {
	}

	[System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint = "AlphaBlend")]
	public static extern int AlphaBlend(System.IntPtr destination, int destX, int destY, int destWidth, int destHeight, System.IntPtr source, int sourceX, int sourceY, int sourceWidth, int sourceHeight, BlendFunction blendFunction);
}

internal sealed class StartupTimer {
	private static int startTicks;
	
	public StartupTimer() {
	}

	
	/// <summary>
	/// Calls to Start and Mark are removed from builds without DEBUG, so startTicks then stays 0
	/// and the elapsed methods return the raw TickCount.
	/// </summary>
	[System.Diagnostics.ConditionalAttribute("DEBUG")]
	public static void Start() {
		startTicks = System.Environment.TickCount;
	}
	
	
	[System.Diagnostics.ConditionalAttribute("DEBUG")]
	public static void Mark(string label) {
	}
	
	
	public static int ElapsedMilliseconds() {
		// Integer subtraction still gives the right difference across a single TickCount
		// wraparound.
		int elapsed = System.Environment.TickCount - startTicks; 
		int result = elapsed;
		return result;
	}

	
	public static int ElapsedSinceStart() {
		int elapsed = System.Environment.TickCount - startTicks; 
		int result = elapsed;
		return result;
	}
}

/// <summary>
/// Holds four display settings that can be applied to almost any target, more than once.
/// </summary>
[System.AttributeUsageAttribute(System.AttributeTargets.Assembly | System.AttributeTargets.Class | System.AttributeTargets.Struct | System.AttributeTargets.Enum | System.AttributeTargets.Method | System.AttributeTargets.Property | System.AttributeTargets.Field | System.AttributeTargets.Event | System.AttributeTargets.Interface | System.AttributeTargets.Parameter | System.AttributeTargets.Delegate, AllowMultiple = true, Inherited = false)]
[System.Runtime.InteropServices.ComVisibleAttribute(true)]
internal sealed class ConfigAttribute : System.Attribute {
	private bool enabled;
	private bool visible;
	private string label;
	private bool required;

	public ConfigAttribute() {
		enabled = true;
		visible = true;
		// Building this attribute triggers a StringLookup call for the default label.
		label = StringLookup.LookupString(304527414);
		required = true;
	}

	public bool GetEnabled() {
		return enabled;
	}

	public void SetEnabled(bool value) {
		enabled = value;
	}

	public bool GetVisible() {
		return visible;
	}

	public void SetVisible(bool value) {
	  visible = value;
	}

	public string GetLabel() {
	  return label;
	}

	public void SetLabel(string value) {
	  label = value;
	}

	public bool GetRequired() {
	  return required;
	}

	public void SetRequired(bool value) {
	  required = value;
	}
}

[System.Runtime.InteropServices.ComVisibleAttribute(true)]
[System.AttributeUsageAttribute(System.AttributeTargets.Assembly, AllowMultiple = false, Inherited = false)]
internal sealed class LicenseAttribute : System.Attribute {
	private bool value;
	private bool flagged;
	
	public LicenseAttribute(bool value) {
	  this.value = value;
	  flagged = true;
	}

	public bool GetValue() {
		return value;
	}
	
	public bool GetFlagged() {
		return flagged;
	}

	public void SetFlagged(bool value) {
	  flagged = value;
	}
}

/// <summary>
/// Transforms the data array in place and returns the same array. For each byte it XORs key[1], the
/// previous input byte plus 3, and a pseudo-random byte from a linear congruential step. Each step
/// supplies two bytes, low then high. The key needs at least 3 bytes. For example, with a length of
/// 5 and key[1] of 0x10, the first previous value is 0x10 ^ 0x17 = 0x07.
/// </summary>
internal static class ByteCipher {
	public static byte[] Transform(byte[] key, byte[] data) {
		byte keyByte = key[1];
		int length = data.Length;
		byte previous = (byte)(((uint)length + 11) ^ ((uint)keyByte + 7));
		uint seed = ((((uint)(key[0])) | (((uint)(key[2])) << 8)) + (((uint)(previous)) << 3));
		ushort random = 0;

		for(int index = 0; index < length; index++) {
			if(0 == (index & 1)) {
				seed = (seed * 214013) + 2531011;
				random = (ushort)(seed >> 16);
			}

			byte randomByte = (byte)(random & 255);
			random >>= 8;	
			byte current = data[index];
			data[index] = (byte)((current ^ keyByte) ^ (((byte)(previous + 3))) ^ randomByte);
			// The chain uses the untransformed input byte, not the output byte.
			previous = current;
		}

		return data;
	}
}

internal sealed class TextLayout {
	public TextLayout() {
	}

	
	/// <summary>
	/// The brush is created per call and disposed as soon as the text is drawn.
	/// </summary>
	public static void DrawText(System.Drawing.Graphics graphics, System.Drawing.Font font, string text, System.Drawing.Color color, System.Drawing.Rectangle bounds, System.Drawing.StringFormat format) {
		using(System.Drawing.SolidBrush brush = new System.Drawing.SolidBrush(color)) {
			DrawTextWithBrush(graphics, font, text, brush, bounds, format);
		}
	}
	
	
	public static void DrawTextWithBrush(System.Drawing.Graphics graphics, System.Drawing.Font font, string text, System.Drawing.SolidBrush brush, System.Drawing.Rectangle bounds, System.Drawing.StringFormat format) {
		// Null or empty text, or a zero width, draws nothing.
		if(null == text || 0 == text.Length || 0 == bounds.Width) {
			return;
		}

		string[] lines = WrapText(graphics, font, text, bounds.Width);
		System.Drawing.SizeF lineSize = new System.Drawing.SizeF(0, 0);
		float maxWidth = 0;
		float lineHeight = 0;

		// Every line gets the height of the tallest measured line, so lines are evenly spaced.
		for(int index = 0; index < lines.Length; index++) {
			lineSize = graphics.MeasureString(lines[index], font);

			if(maxWidth < lineSize.Width) {
				maxWidth = lineSize.Width;
			}

			if(lineHeight < lineSize.Height) {
				lineHeight = lineSize.Height;
			}

		}

		System.Drawing.SizeF textSize = new System.Drawing.SizeF(maxWidth, (lineHeight * lines.Length));
		System.Drawing.Rectangle lineBounds;
		int left = bounds.X;
		int top = bounds.Y;

		// Vertical alignment is computed here because each line is drawn in its own rectangle. For
		// example, a height of 100 with 3 lines of 20 adds 20 for Center and 40 for Far.
		// Horizontal alignment is left to format in DrawString.
		if(System.Drawing.StringAlignment.Near != format.LineAlignment) {
			if(System.Drawing.StringAlignment.Center == format.LineAlignment) {
				top += ((int)((bounds.Height - textSize.Height) / 2));
			} else {
				top += ((int)(bounds.Height - textSize.Height));
			}
		}

		lineBounds = new System.Drawing.Rectangle(left, top, bounds.Width, ((int)(lineHeight)));
		System.Drawing.Region clip = new System.Drawing.Region(bounds);
		// Clipping to bounds stops wrapped lines from drawing outside the area. ResetClip
		// afterwards removes any clip the caller had set.
		graphics.Clip = clip;
		lineBounds.Height = (int)(lineHeight);
		
		for(int index = 0; index < lines.Length; index++) {
			graphics.DrawString(lines[index], font, brush, lineBounds, format);
			lineBounds.Y += (int)(lineHeight);
		}

		graphics.ResetClip();
		clip.Dispose();
		clip = null;
	}

	/// <summary>
	/// Splits on every occurrence of separator and always returns at least one element. Adjacent
	/// separators yield empty parts, so "a,,b" split on "," gives "a", "" and "b".
	/// </summary>
	internal static string[] SplitOn(string text, string separator) {
		System.Collections.Generic.List<string> parts = new System.Collections.Generic.List<string>();
		string rest = text;
		int index = rest.IndexOf(separator);

		while(-1 < index) {
			parts.Add(rest.Substring(0, index));
			rest = rest.Remove(0, (index + separator.Length));
			index = rest.IndexOf(separator);
		}

		parts.Add(rest);
		return parts.ToArray();
	}

	internal static string[] WrapText(System.Drawing.Graphics graphics, System.Drawing.Font font, string text, int width) {
		System.Collections.Generic.List<string> lines = new System.Collections.Generic.List<string>();
		// Platform newlines are first normalized to the looked-up separator, so each line break
		// starts a new section.
		string normalized = text.Replace(System.Environment.NewLine, StringLookup.LookupString(304529303));

		foreach(string section in SplitOn(normalized, StringLookup.LookupString(304529303))) {
			string[] sectionLines = WrapSections(graphics, font, section, width);
			lines.AddRange(sectionLines);
		}

		return lines.ToArray();
	}
	
	/// <summary>
	/// Splits each section again on a second looked-up separator before word wrapping, so each part
	/// starts on a fresh line.
	/// </summary>
	internal static string[] WrapSections(System.Drawing.Graphics graphics, System.Drawing.Font font, string text, int width) {
		System.Collections.Generic.List<string> lines = new System.Collections.Generic.List<string>();

		foreach(string section in SplitOn(text, StringLookup.LookupString(304529304))) {
			string[] sectionLines = WrapWords(graphics, font, section, width);
			lines.AddRange(sectionLines);
		}

		return lines.ToArray();
	}

	internal static string[] WrapWords(System.Drawing.Graphics graphics, System.Drawing.Font font, string text, int width) {
		System.Drawing.SizeF textSize = graphics.MeasureString(text, font);

		// Text narrower than width is returned as a single line without splitting.
		if(textSize.Width < width) {
			return new string[] {
				text
			};
		}

		// Three looked-up sequences are replaced by the joining string before the text is split on
		// spaces into words.
		text = text.Replace(StringLookup.LookupString(304529304), StringLookup.LookupString(304527456));
		text = text.Replace(StringLookup.LookupString(304527464), StringLookup.LookupString(304527456));
		text = text.Replace(StringLookup.LookupString(304527472), StringLookup.LookupString(304527456));
		string[] words = text.Split(' ');
		System.Collections.Generic.List<string> lines = new System.Collections.Generic.List<string>((int)(text.Length / width));
		string current = string.Empty;
		
		foreach(string word in words) {
			if(0 < word.Length) {
				// Greedy fill: a word joins the current line while the measured result stays
				// narrower than width; otherwise the current line is emitted and the word starts a
				// new one. A single word wider than width still gets its own line.
				if(graphics.MeasureString((current + StringLookup.LookupString(304527456)) + word, font).Width < width) {
					// This avoids a leading joining string on the very first line.
					if(0 == lines.Count && 0 == current.Length) {
						current = word;
					} else {
						current = current + StringLookup.LookupString(304527456) + word;
					}
				} else {
					lines.Add(current);
					current = word;
				}
			}
		}

		// String != compares values, so the last line is added only when it is non-empty.
		if(string.Empty != current) {
			lines.Add(current);
		}
		
		return lines.ToArray();
	}
}

/// <summary>
/// Encrypts and decrypts the stored trial date with Rijndael in CBC mode, using a key taken from a
/// volume serial number.
/// </summary>
internal sealed class ExpiryCrypto {
	[System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", EntryPoint = "GetVolumeInformation")]
	private static extern long GetVolumeInformation(string rootPath, System.Text.StringBuilder volumeName, uint volumeNameSize, ref uint serialNumber, ref uint maxComponentLength, ref uint fileSystemFlags, System.Text.StringBuilder fileSystemName, uint fileSystemNameSize);
	
	public ExpiryCrypto() {
	}

	public static string Encrypt(string plainText, string key, string salt, string hashName, int iterations, string initVector, int keySize) {
		// The key and IV are the raw ASCII bytes of the given strings, so their lengths must be
		// valid Rijndael sizes or CreateEncryptor throws.
		byte[] ivBytes = System.Text.Encoding.ASCII.GetBytes(initVector);
		byte[] plainBytes = System.Text.Encoding.UTF8.GetBytes(plainText);
		byte[] keyBytes = System.Text.Encoding.ASCII.GetBytes(key);
		System.Security.Cryptography.RijndaelManaged cipher = new System.Security.Cryptography.RijndaelManaged();
		cipher.Mode = System.Security.Cryptography.CipherMode.CBC;
		System.Security.Cryptography.ICryptoTransform encryptor = cipher.CreateEncryptor(keyBytes, ivBytes);
		System.IO.MemoryStream memoryStream = new System.IO.MemoryStream();
		System.Security.Cryptography.CryptoStream cryptoStream = new System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write);
		cryptoStream.Write(plainBytes, 0, plainBytes.Length);
		// FlushFinalBlock writes the padded last block before the bytes are read from the memory
		// stream.
		cryptoStream.FlushFinalBlock();
		byte[] cipherBytes = memoryStream.ToArray();
		memoryStream.Close();
		cryptoStream.Close();
		string result = System.Convert.ToBase64String(cipherBytes);
		return result;
	}
	
	public static string Decrypt(string cipherText, string key, string salt, string hashName, int iterations, string initVector, int keySize) {
		byte[] ivBytes = System.Text.Encoding.ASCII.GetBytes(initVector);
		byte[] cipherBytes = System.Convert.FromBase64String(cipherText);
		byte[] keyBytes = System.Text.Encoding.ASCII.GetBytes(key);
		System.Security.Cryptography.RijndaelManaged cipher = new System.Security.Cryptography.RijndaelManaged();
		cipher.Mode = System.Security.Cryptography.CipherMode.CBC;
		System.Security.Cryptography.ICryptoTransform decryptor = cipher.CreateDecryptor(keyBytes, ivBytes);
		System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(cipherBytes);
		System.Security.Cryptography.CryptoStream cryptoStream = new System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read);
		// The buffer is cipher-sized, which is always enough for the plaintext; count gives the
		// real decrypted length.
		byte[] plainBytes = new byte[cipherBytes.Length];
		int count = cryptoStream.Read(plainBytes, 0, plainBytes.Length);
		memoryStream.Close();
		cryptoStream.Close();
		string result = System.Text.Encoding.UTF8.GetString(plainBytes, 0, count);
		return result;
	}

	internal static string GetVolumeSerial(string rootPath) {
		uint serialNumber = 0;
		uint maxComponentLength = 0;
		System.Text.StringBuilder volumeName = new System.Text.StringBuilder(256);
		uint fileSystemFlags = 0;
		System.Text.StringBuilder fileSystemName = new System.Text.StringBuilder(256);
		rootPath = rootPath + StringLookup.LookupString(304529364);
		// The serial number is returned as a decimal string.
		GetVolumeInformation(rootPath, volumeName, (uint)(volumeName.Capacity), ref serialNumber, ref maxComponentLength, ref fileSystemFlags, fileSystemName, (uint)(fileSystemName.Capacity));
		return System.Convert.ToString(serialNumber);
	}
	
	internal static string FormatExpiry(System.DateTime date) {
		// ToShortDateString follows the current culture, and ParseExpiry reads it back with
		// Convert.ToDateTime under the culture current at that time.
		string text = date.ToShortDateString();
		string key = GetVolumeSerial(StringLookup.LookupString(304529373));
		string salt = StringLookup.LookupString(304529317);
		string hashName = StringLookup.LookupString(304529333);
		int iterations = 2;
		string initVector = StringLookup.LookupString(304529336);
		int keySize = 256;
		string result = Encrypt(text, key, salt, hashName, iterations, initVector, keySize);
		return result;
	}
	
	internal static System.DateTime ParseExpiry(string value) {
		// A different volume serial or culture than at write time makes decryption or parsing
		// throw, which ParseDate turns into DateTime.MaxValue.
		string key = GetVolumeSerial(StringLookup.LookupString(304529373));
		string salt = StringLookup.LookupString(304529317);
		string hashName = StringLookup.LookupString(304529333);
		int iterations = 2;
		string initVector = StringLookup.LookupString(304529336);
		int keySize = 256;
		string text = Decrypt(value, key, salt, hashName, iterations, initVector, keySize);
		return System.Convert.ToDateTime(text);
	}
}
