using System;
using System.Text;
using System.Drawing;
using System.Runtime.InteropServices;

namespace Intermec.DataCollection
{
	/// <summary>
	/// Exception class for Imager Exceptions
	/// \ingroup CSharpIMAGING3
	/// </summary>
	public class ImagerException : System.Exception
	{
		public int hResult;
		/// <summary>
		/// hResult is kept as given; nothing here sets it, so the thrower decides what it means.
		/// </summary>
		public ImagerException(System.Int32 hResult, System.String Message) : base(Message)
		{
			this.hResult = hResult;
		}
	}

	/// <summary>
	/// Contains information on the imaging support within the device
	/// \ingroup CSharpIMAGING3
	/// </summary>
	/// <example>
	/// 
	/// The example shown creates a new ImageSupportInfo object and queries the Device for Image Support.
	/// For this example, it is assumed that textBox1 has been added to the Form.
	/// <code>
	/// ImageSupportInfo iS = new ImageSupportInfo();
	/// textBox1.Text += "SupportImage = " + iS.SupportImage + "\r\n";
	/// </code>
	/// </example>

	public class ImageSupportInfo
	{
		/// <summary>
		/// Document capture on the imager is only probed when the conditioning version is at least
		/// this; a device reporting 0.3 reports no document capture.
		/// </summary>
		internal const double	IMAGE_CONDITIONING_SUPPORT_START_VERSION = 0.4;

		bool	_ImageSupport;
		bool	_SigCapSupport, _DocCapSupport;
		bool	__DocCapCameraSupport;
		double ImageConditioningVersionNumber;

		[DllImport("ITCImager.DLL")]
		internal static extern int	ITCIMAGER_Open();
		[DllImport("ITCImager.DLL")]
		internal static extern int	ITCIMAGER_OpenSource(StringBuilder ImageSource);
		[DllImport("ITCImager.DLL")]
		internal static extern int	ITCIMAGER_Close();

		[DllImport("ITCImager.DLL")]
		internal static extern bool GetImageConfigInfo(byte GID, byte FID);

		[DllImport("ITCImager.DLL")]
		internal static extern bool GetImageConditioningStatus(byte[] rgbCommandBuff, int CommandSize, byte[] retBuffer, ref int retBufferSize);

		/// <summary>
		/// Constructor to create the ImageSupportInfo object
		/// <example>
		/// 
		/// <code>
		/// ImageSupportInfo iS = new ImageSupportInfo();
		/// textBox1.Text += "SupportImage = " + iS.SupportImage + "\r\n";
		/// </code>
		/// </example>
		/// </summary>
		public ImageSupportInfo()
		{
			try
			{
			int	RetVal = -1;
			try
				{
				// Older drivers lack ITCIMAGER_OpenSource; the MissingMethodException below falls
				// back to ITCIMAGER_Open. If Open is missing too, the outer handler turns it into
				// the driver-update message.
				StringBuilder imager = new StringBuilder("any@1");
				RetVal = Intermec.DataCollection.ImageSupportInfo.ITCIMAGER_OpenSource(imager);
				}
			catch (System.MissingMethodException)
				{
				RetVal = Intermec.DataCollection.ImageSupportInfo.ITCIMAGER_Open();
				}

			// Any nonzero return means the imager could not be opened, so every imager feature is
			// reported as unsupported.
			if (RetVal != 0)
				{
				_ImageSupport = false;
				_SigCapSupport = false;
				_DocCapSupport = false;
				}
			else
				{
				_ImageSupport = true;
				if(GetSigCapConfig())
					{
					_SigCapSupport = true;
					}
				else
					{
					_SigCapSupport = false;
					}
				int		num1=0, num2=0;

				if (GetImageConditioningVersion(ref num1, ref num2))
					{
					//Convert to double
					ImageConditioningVersionNumber = (double)num1 + ((double)num2)/10.0;
					}

				// If the version query fails, the field keeps its default of 0, which is below the
				// start version, so document capture stays false.
				if (ImageConditioningVersionNumber >= IMAGE_CONDITIONING_SUPPORT_START_VERSION)
					{
					if(GetDocCapConfig())
						{
						_DocCapSupport = true;
						}
					else
						{
						_DocCapSupport = false;
						}
					}
				else
					{
					_DocCapSupport = false;
					}
				}

			// Close runs whether or not the open succeeded, and any failure from it is swallowed
			// so the camera probe still runs.
			try
				{
				ITCIMAGER_Close();
				}
			catch (System.Exception e)
				{
				e.Message.ToString();
				}
			}
			catch (System.MissingMethodException e)
			{
				e.ToString();
				throw new System.Exception("Need update the Itcimager.dll or Image is not supported on this device");
			}
			catch (Exception e)
			{
				throw new System.Exception(e.Message);
			}

			//Detect Camera Document Capture Support
			try
			{
			// The camera is probed separately after the imager is closed. An old driver without
			// OpenSource reports no camera document capture.
			int	RetVal = -1;
			StringBuilder imager = new StringBuilder("Camera");
			try
				{
				RetVal = Intermec.DataCollection.ImageSupportInfo.ITCIMAGER_OpenSource(imager);
				}
			catch (System.MissingMethodException)
				{
				RetVal = -1;
				}

			if (RetVal != 0)
				{
				__DocCapCameraSupport = false;
				}
			else
				{
				if(GetDocCapConfig())
					{
					__DocCapCameraSupport = true;
					}
				else
					{
					__DocCapCameraSupport = false;
					}
				}

			try
				{
				ITCIMAGER_Close();
				}
			catch (System.Exception e)
				{
				e.Message.ToString();
				}
			}
			catch (System.MissingMethodException e)
			{
				e.ToString();
				throw new System.Exception("Need update the Itcimager.dll or Image is not supported on this device");
			}
			catch (Exception e)
			{
				throw new System.Exception(e.Message);
			}

		}

		private bool GetSigCapConfig()
		{
			// Signature capture and document capture query the same feature ID under different
			// group IDs.
			const byte 	GID_IMAGING = 0x76, FID_INTERNAL_SIGCAP = 0x40;

			return GetImageConfigInfo(GID_IMAGING, FID_INTERNAL_SIGCAP);
		}

		private bool GetDocCapConfig()
		{
			const byte 	GID_IMAGING = 0x77, FID_INTERNAL_DOCCAP = 0x40;

			return GetImageConfigInfo(GID_IMAGING, FID_INTERNAL_DOCCAP);
		}
		
		/// <summary>
		/// Boolean to determine if the Device supports Image capture
		/// </summary>
		public bool	SupportImage
		{
			get
			{
				return _ImageSupport;
			}
		}

		/// <summary>
		/// Boolean to determine if the Device supports Signature Capture
		/// </summary>
		public bool	SupportSigCap
		{
			get
			{
				return _SigCapSupport;
			}
		}

		/// <summary>
		/// Boolean to determine if the Device supports Document Capture
		/// </summary>
		public bool SupportDocCap
		{
			get
			{
				return _DocCapSupport;
			}
		}

		/// <summary>
		/// Boolean to determine if the Device supports Document Capture with Camera.
		/// </summary>
		public bool SupportDocCapCamera
		{
			get
			{
				return __DocCapCameraSupport;
			}

		}

		/// <summary>
		/// Returns the Version number of Image Conditioning on the device.
		/// </summary>
		public double ImageConditioningVersion
		{
			get
			{
				return ImageConditioningVersionNumber;
			}
		}


		private	bool GetImageConditioningVersion(ref int num1, ref int num2)
		{
			bool retVal = false;

			const int CONDITIONING_COMMAND_SIZE = 2;
			// The driver receives the return size by reference. The caller does not check it, and
			// the buffer is 64 bytes.
			int		retbufsize = -1;

			byte[]	rgbCommandBuff = new byte[CONDITIONING_COMMAND_SIZE] {0x20, 0x80};
			byte[]	retbuf = new byte[64];

			retVal = GetImageConditioningStatus(rgbCommandBuff, CONDITIONING_COMMAND_SIZE, retbuf, ref retbufsize);
			if (retVal)
				{
				// The version is read from bytes 2 and 3 of the reply, and only when the call
				// reports success.
				num1 = retbuf[2];
				num2 = retbuf[3];
				}
			return retVal;
		}
	}
}
