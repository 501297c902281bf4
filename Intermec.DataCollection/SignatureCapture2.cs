using System;
using System.ComponentModel;
using System.Text;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;

namespace Intermec.DataCollection
{
    // Callback delegate used for png image data
    public delegate void Sigcap2CaptureEventHandler(object sender, CaptureEventArgs e);
    // Callback delegate used for scan direction data
    public delegate void Sigcap2DirectionEventHandler(object sender, DirectionEventArgs e);

    /// <summary>Use this component to capture .png images that contain signatures</summary>
	public class SignatureCapture2 : System.ComponentModel.Component
	{
        // SigCap2 specific return types
		private const int SUCCESS = 0;
		private const uint E_ACCESSDENIED = 0x80070005;
		private const uint E_ITCADC_DISABLED_BY_DEVICE_MENAGEMENT = 0xC1600013;
		private const int UNABLE_TO_START_SIGCAP_THREAD = -14;
		private const int ONLY_ONE_SIGCAP_CLIENT_ALLOWED = -15;

        // Callback events
		private Sigcap2CaptureEventHandler l;
		private Sigcap2DirectionEventHandler m;

		/// <summary> scenario 1 </summary>
		public scenario Scenario1;
		/// <summary> scenario 2 </summary>
		public scenario Scenario2;
		/// <summary> scenario 3 </summary>
		public scenario Scenario3;
		/// <summary> scenario 4 </summary>
		public scenario Scenario4;

        /// <summary>Event for notifying that a signature capture has been completed.</summary>
        public event Sigcap2CaptureEventHandler Capture
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				l += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				l -= value;
            }
        }

        /// <summary>Event for notifying that scan direction is available.</summary>
        public event Sigcap2DirectionEventHandler Direction
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				m += value;
            }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				m -= value;
            }
        }

		private bool bPre30dll = false;
		private int _InstanceHandle = 0;
		internal Control FormsCtrl;
		private int _lasthResult;
		private string message;
		/// <summary>New member variable for double type for SignatureCapture wrapper version V4.0 therefore bPre30dll is not needed anymore.  Initial with 0.  Set only if no throw exception and return value is SUCCESS. </summary>
		public double iFeatureVersion = 0.0;
		// For calls in destructor
		private bool ImageOpenSuccess;
        private CaptureEventArgs scArgs;
		private DirectionEventArgs DirectionArgs;
		private int lightGoalValue = 0;

		[DllImport("ITCImager.DLL", EntryPoint = "StartSigCap2Thread_Dispatch")]
		internal static extern int StartSigCap2Thread_Dispatch(IntPtr hWnd, ref int retHandle);
		[DllImport("ITCImager.DLL", EntryPoint = "StopSigCap2Thread")]
		internal static extern void StopSigCap2Thread();
		[DllImport("ITCImager.DLL", EntryPoint = "CancelGetSignatureCapture")]
		internal static extern int CancelGetSignatureCapture();
		[DllImport("ITCImager.DLL", EntryPoint = "ITCIMAGER_Open")]
		internal static extern int ITCIMAGER_Open();
		[DllImport("ITCImager.DLL", EntryPoint = "ITCIMAGER_Close")]
		internal static extern int ITCIMAGER_Close();
		[DllImport("ITCImager.DLL", EntryPoint = "GetScenarioFileParameters")]
		internal static extern void GetScenarioFileParameters(int scenario, StringBuilder GeneratedFilename);
		[DllImport("ITCImager.DLL", EntryPoint = "ITCImagerVersion")]
		internal static extern void ITCImagerVersion(ref double fVersion);
		[DllImport("ITCImager.DLL", EntryPoint = "ITCIMAGER_GetMessage")]
		internal static extern int ITCIMAGER_GetMessage(int pHandle, ref int iMsgType, ref int iMsgData1, ref int iMsgData2) ;

		[DllImport("ITCImager.DLL", EntryPoint = "SetConfigInfo")]
		internal static extern bool SetConfigInfo(byte[] commandBuff, int commandSize);
		[DllImport("ITCImager.DLL", EntryPoint = "GetConfigInfo")]
		internal static extern bool GetConfigInfo(byte[] commandBuff,
			int commandSize, byte[] retBuffer, ref int retBufferSize);

		/// <summary>Throws exception if value is negative. </summary>
		protected int hResult
		{
			get { return _lasthResult; }
			set 
			{ 
				_lasthResult = value; 
				// Any negative value assigned here throws immediately, so assignments to hResult
				// act as raise statements; zero and positive values are only recorded.
				if ( _lasthResult < 0 ) 
				{  
					switch (_lasthResult) 
					{ 
						case -4:
							message = "A Imager instance is already running. Please close that instance.";
							break;
						case -5:
							message = "Imager is disabled by policy.";
							break;
						case -6:
							message = "Can not open Imager";
							break;
						case -10:
							message = "Unable to open Imager control";
							break;
						case -11:
							message = "Not enough memory for ram transport buffer";
							break;
						case -12:
							message = "Not enough memory for Image buffer";
							break;
						case -13:
							message = "Unable to start image thread";
							break;
						case UNABLE_TO_START_SIGCAP_THREAD:
							message = "Unable to start signature capture thread";
							break;
						case ONLY_ONE_SIGCAP_CLIENT_ALLOWED:
							message = "Only one Signature capture client allowed";
							break;
						case -16:
							message = "Failed on getting Light Goal value";
							break;
						case -17:
							message = "Failed on setting Light Goal value";
							break;
						case -20:
							message = "Invalid input value";
							break;
						case -21:
							message = "Property is not supported";
							break;
						// Signature Capture only error
						case -22:
							message = "The StartSigCap2Thread_Dispatch does not exist. Need update itcimager.dll";
							break;
						case -23:
							message = "Failed on signature capture.";
							break;
						case -24:
							message = "Cannot find SetConfigInfo. Update itcimager.dll";
							break;
						default:
							// Formatted as hex, e.g. -99 appears as FFFFFF9D.
							message = "Exception in Signature Capture COM wrapper hResult " + _lasthResult.ToString("X");
							break;
					}

					throw new SignatureCaptureException(_lasthResult, message);
				} 
			}
		}

		/// <summary>Finalizer for SignatureCapture2.   Dispose all resource if Dispose is not called yet. </summary>
		~SignatureCapture2()
		{
			if ( _InstanceHandle != 0)
			{
				// Runs on the finalizer thread; the public Dispose passes disposing = true, so
				// native stop and close calls also happen from finalization.
				this.Dispose();
			}
		}

		/// <summary>Normal dispose to release resources.  Dispose comes from IDisposable interface.</summary>
		public void Dispose()
		{
			this.Dispose(true);
			ImageOpenSuccess=false;
			GC.SuppressFinalize(this);
		}

        /// <summary>Cancel a signature capture in progress.  Errors, including a missing CancelGetSignatureCapture() API, are ignored.</summary>
        public void CancelSignatureCapture()
        {

            try
            {
                CancelGetSignatureCapture();
            }
            catch (System.MissingMethodException sme)
            {
                string sTmp1 = sme.Message;
            }
            catch (Exception e)
            {
                string sTmp2 = e.Message;
            }

        }

		/// <summary>Dispose all resource used by this class.  Don't want to expose dispose(bool) method to outside. </summary>
		protected override void Dispose(bool disposing)
		{
			// Cleanup only runs when the imager actually opened; after a failed open nothing
			// native is stopped or closed.
			if(disposing && ImageOpenSuccess)
			{
				// Stop the thread
				if (this._InstanceHandle != 0)
				{
					try
					{
						// The capture thread is stopped before scenarios are disabled and the
						// imager closed, so no callback runs against a torn-down imager.
						SignatureCapture2.StopSigCap2Thread();
					}
					catch (Exception HE_HH)
					{
						string sTmp2 = HE_HH.Message;
					}

					if ( Scenario1 != null ) 
					{
						try
						{
							Scenario1.Mode = scenario.ModeType.Disabled;
							Scenario1.Apply();
						}
						catch (Exception HE)
						{
							string sTmp1 = HE.Message;
						}

						// Each scenario is disabled and detached even if Apply throws, so one
						// failure does not stop the rest of the teardown.
						Scenario1.ModeTypeUpdatedBeforeExit = true;
						Scenario1.sigCapImageConditioning = null;
						Scenario1 = null;
					}
					if ( Scenario2 != null ) 
					{
						try
						{
							Scenario2.Mode = scenario.ModeType.Disabled;
							Scenario2.Apply();
						}
						catch (Exception HE)
						{
							string sTmp1 = HE.Message;
						}

						Scenario2.ModeTypeUpdatedBeforeExit = true;
						Scenario2.sigCapImageConditioning = null;
						Scenario2 = null;
					}
					if ( Scenario3 != null ) 
					{
						try
						{
							Scenario3.Mode = scenario.ModeType.Disabled;
							Scenario3.Apply();
						}
						catch (Exception HE)
						{
							string sTmp1 = HE.Message;
						}

						Scenario3.ModeTypeUpdatedBeforeExit = true;
						Scenario3.sigCapImageConditioning = null;
						Scenario3 = null;
					}
					if ( Scenario4 != null ) 
					{
						try
						{
							Scenario4.Mode = scenario.ModeType.Disabled;
							Scenario4.Apply();
						}
						catch (Exception HE)
						{
							string sTmp1 = HE.Message;
						}

						Scenario4.ModeTypeUpdatedBeforeExit = true;
						Scenario4.sigCapImageConditioning = null;
						Scenario4 = null;
					}

					// Close imager control
					try
					{
						if ( !bPre30dll ) 
						{
							// Close is skipped for pre-3.0 DLLs, matching the open that was
							// skipped in the constructor.
							ITCIMAGER_Close();
						}
					}
					catch (Exception HE_HH)
					{
						string sTmp1 = HE_HH.Message;
					}
				}

				// Release resources
				_InstanceHandle = 0;
			}
			base.Dispose(disposing);
		}

		/// <summary>Constructor for Sigcap2 class.  Throws exceptions if unable to start control/thread etc.</summary>
		public SignatureCapture2()
		{
			// Need this forms control to invoke callback functions 
			FormsCtrl = new Control();
			FormsCtrl.CreateControl();

			int hr;
			int retHandle = 0;
			this._InstanceHandle = 0;

			// open image device
			try
			{
				hr = ITCIMAGER_Open();

				// Succeeded
				if ( hr == SUCCESS ) 
				{
					// Used in destructor
					ImageOpenSuccess = true;

					// Set up image conditioning setting for this device
					SigCapImageConditioningStatus.CheckSignatureCaptureImageConditioningStatu();
				}
				else if ( unchecked((int)E_ACCESSDENIED) == hr ) 
				{
					// Access denied from open is reported as -4, which the hResult setter turns
					// into a SignatureCaptureException, so the constructor does not complete.
					hResult = -4;
				}
				else if ( unchecked((int)E_ITCADC_DISABLED_BY_DEVICE_MENAGEMENT) == hr ) 
				{
					hResult = -5;
				}
				else 
				{
					hResult = -6;
				}
			}
			catch  (System.MissingMethodException cpe)
			{
				string sTmp1 = cpe.ToString();
				// An older DLL without ITCIMAGER_Open is tolerated: ImageOpenSuccess stays false,
				// so LightGoal and SupportSigCapImageConditioning throw and Dispose skips cleanup.
				bPre30dll = true;
			}
			
			// get version.  If no error, no exception will be thrown.
			try 
			{
				ITCImagerVersion(ref this.iFeatureVersion);
			} 
			catch 
			{
				// Any failure leaves the version at 0.0 rather than failing construction.
				this.iFeatureVersion = 0.0;
			}


			Scenario1 = new scenario(0);
			Scenario2 = new scenario(1);
			Scenario3 = new scenario(2);
			Scenario4 = new scenario(3);

			// pre 3.0 dll have no StartSigCap2Thread_Dispatch function
			try
			{
				// IntPtr.Zero is passed as the window handle; results reach managed code through
				// ITCIMAGER_GetMessage polling in ReadSigCap2Data, not window messages.
				hr = SignatureCapture2.StartSigCap2Thread_Dispatch(IntPtr.Zero, ref retHandle);

				// Close the imager opened above before reporting a thread start error
				if ( hr != SignatureCapture2.SUCCESS && ImageOpenSuccess )
				{
					ITCIMAGER_Close();
					ImageOpenSuccess = false;
				}

				// If error 
				if ( hr == SignatureCapture2.UNABLE_TO_START_SIGCAP_THREAD )
				{
					hResult = SignatureCapture2.UNABLE_TO_START_SIGCAP_THREAD;
				}
				// If error 
				else if ( hr == SignatureCapture2.ONLY_ONE_SIGCAP_CLIENT_ALLOWED )
				{
					hResult = SignatureCapture2.ONLY_ONE_SIGCAP_CLIENT_ALLOWED;
				}
				// General error
				else if ( hr != SignatureCapture2.SUCCESS ) 
				{
					hResult = -23;
				}
			}
			// The dll does not have this function
			catch (System.MissingMethodException ce) 
			{
				string sTmp1 = ce.Message;
				// Missing dispatch entry point throws here, so a pre-3.0 DLL can never finish
				// construction even though the open step tolerated it. The imager opened above
				// is closed first.
				if ( ImageOpenSuccess )
				{
					ITCIMAGER_Close();
					ImageOpenSuccess = false;
				}
				hResult = -22;
			}

			// The handle is stored only after the thread start succeeded; Dispose and the
			// finalizer test it to decide whether there is anything to stop.
			_InstanceHandle = retHandle;

			// Start thread to process SigCap2 messages
			Thread t = new Thread(new ThreadStart(this.ReadSigCap2Data));
            // Background so a blocked GetMessage call does not keep the process alive on exit.
            t.IsBackground = true;
			t.Start();
		}

		private void ReadSigCap2Data()
		{
			int iMsgType = 0, iMsgData1 = 0, iMsgData2 = 0;

			int iExitCode = SUCCESS;

			while (iExitCode == (int)SUCCESS)
			{
				// Blocks until the imager delivers a message or fails; any nonzero return ends
				// this thread for good, and no further callbacks arrive after that.
				iExitCode = ITCIMAGER_GetMessage(_InstanceHandle, ref iMsgType, ref iMsgData1, ref iMsgData2);
			
				// If it fails, the thread is shutting down.
				if (iExitCode != 0)	return;
			
				switch(iMsgType)
				{
					// Signature capture complete callback
					case (int)MessageType.SPIQ_SIGCAP_COMPLETE:
						if (l != null)
						{
							StringBuilder NameBuf = new StringBuilder(128);  
							GetScenarioFileParameters(iMsgData2, NameBuf);

							if (scArgs == null) 
							{ 
								// Reuses pending args if the UI thread has not yet consumed them,
								// so a second completion arriving before CaptureInfo runs keeps
								// the earlier filename. The native scenario index is 0-based and
								// is reported 1-based, e.g. iMsgData2 = 2 gives Scenario = 3.
								scArgs = new CaptureEventArgs(NameBuf.ToString(), iMsgData2 + 1);
							} 
							try
							{
								// Invoke marshals onto the thread that created FormsCtrl, so
								// handlers can touch UI controls. It blocks this reader until the
								// handler returns, and exceptions from the handler are swallowed
								// here.
								FormsCtrl.Invoke(new System.EventHandler(CaptureInfo));
							} 
							catch (Exception e) 
							{
								string sTmp = e.Message;
							}
						}
						break;

					case (int)MessageType.SPIQ_DIRECTION:
						if (m != null)
						{
							if (DirectionArgs == null) 
							{
								// iMsgData2 holds the direction bit flags decoded by
								// DirectionEventArgs.
								DirectionArgs = new DirectionEventArgs(iMsgData2);
							}
							try
							{
								FormsCtrl.Invoke(new System.EventHandler(DirectionInfo));
							}
							catch (Exception e) 
							{
								string sTmp = e.Message;
							}
						}
						break;
				}
			}
		}

		private void CaptureInfo(System.Object mySender, System.EventArgs myArgs)
		{
			l(this, scArgs); 
			// Cleared after raising so the next completion builds fresh args from its own message
			// data.
			scArgs = null;
		}

		private void DirectionInfo(System.Object mySender, System.EventArgs myArgs)
		{
			m(this, DirectionArgs);
			// Cleared so the next direction message is decoded from its own flags rather than
			// reusing stale ones.
			DirectionArgs = null;
		}

		/// <summary> Light goal, default is 33. Not supported in versions prior to 4.0 </summary>
		public int LightGoal
		{
			get 
			{
				// If open fails, throw exception
				if (ImageOpenSuccess==false)
				{
					// Thrown when the imager never opened, so callers see a failure instead of a
					// stale value.
					throw(new System.NullReferenceException());
				}

				byte[] abytCCC;
				abytCCC = new byte[2];
				abytCCC[0] = (byte)0x7b;
				abytCCC[1] = (byte)0x42;

				int retSize = 0;
				byte[] abytReturnArray;
				abytReturnArray = new byte[200];

				bool res;
				res = GetConfigInfo(abytCCC, abytCCC.Length, 
					abytReturnArray, ref retSize);					
				if (res)
				{
					// The value is the third byte of the reply; on failure hResult throws, so the
					// cached lightGoalValue is returned only after a successful read.
					lightGoalValue = abytReturnArray[2];
				}
				else
				{
					hResult = -16;	// Failed on getting Light Goal value
				}

				return (lightGoalValue);
			}
			set 
			{
				// If open fails, throw exception
				if (ImageOpenSuccess==false)
				{
					throw(new System.NullReferenceException());
				}

				// The goal is sent as a single byte, so only 0 through 255 are accepted; anything
				// else throws ArgumentException without touching the device.
				if (value >= 0 && value < 256)	// 33 and greater performs well
				{		
					int commandLength = 3;
					byte[] abytCCC;
					abytCCC = new byte[commandLength];
					abytCCC[0] = (byte)0x7b;
					abytCCC[1] = (byte)0x42;
					// Same two-byte command prefix as the getter, followed by the new value.
					abytCCC[2] = (byte)value;

					try
					{
						if (!SetConfigInfo(abytCCC,commandLength))
						{
							hResult =-17;	// Failed on setting Light Goal value
						}
					}
					catch (System.MissingMethodException cpe)
					{
						string sTmp1 = cpe.Message;
						hResult =-24;	// Cannot find SetConfigInfo. Update itcimager.dll
					}
				}
				else
				{
					throw new System.ArgumentException("Invalid light goal value"); 
				}
			}

		}


		/// <summary> Determines if the current device and version supports Image Conditioning on the SigCapture </summary>
		public bool SupportSigCapImageConditioning
		{
			// Should be set after the constructor has completed
			get 
			{
				// If open fails, throw exception
				if (ImageOpenSuccess==false)
				{
					throw(new System.NullReferenceException());
				}
			
				return (SigCapImageConditioningStatus.SigCapImageConditioningSupported);
			}
		}


	}

	/// <summary> Wraper for message information to be passed to client that is calling GetSoftwareSignatureAndPNGData </summary>
	public class CaptureEventArgs : System.EventArgs
	{
		/// <summary> filename of the .png that the signature capture produced </summary>
		public string Filename;
		/// <summary> scenario number of the scenario .png was created from </summary>
		public int Scenario;
		/// <summary> byte array containing png file data for signature </summary>
		public byte[] LabelData;
		/// <summary> size of array on call and set to size of data in array after GetPNGData or GetSignatureData called </summary>
		public int LabelDataSize;
		/// <summary> data string contains empty string on call set after GetXMLData </summary>
		public string strDataBuffer;

		/// <summary> Constructor for capture event arguments </summary>
		/// <param name="iFilename"> filename of the .png that the signature capture produced </param>
		/// <param name="iscenario"> scenario number of the scenario .png was created from </param>
		public CaptureEventArgs(string iFilename, int iscenario)
		{
			this.Filename = iFilename;
			this.Scenario = iscenario;
			this.LabelData = null;
			this.LabelDataSize = 0;
			this.strDataBuffer ="";
		}

		/// <summary> Destructor for capture event arguments </summary>
		~CaptureEventArgs()
		{
			// There's no need to delete an manage data.
		}
	}

	/// <summary> Wrapper for scan direction information passed to client calling GetSoftwareSignatureAndPNGData function </summary>
	public class DirectionEventArgs : System.EventArgs
	{
		/// <summary> true if the scan should be moved up </summary>
		public bool MoveUp;
		/// <summary> true if the scan should be moved down </summary>
		public bool MoveDown;
		/// <summary> true if the scan should be moved left </summary>
		public bool MoveLeft;
		/// <summary> true if the scan should be moved right </summary>
		public bool MoveRight;
		/// <summary> true if the scan should be not be centered </summary>
		public bool MoveForward;
		/// <summary> true if the scan should not be close enough </summary>
		public bool MoveBackward;

		/// <summary> Constructor for the sccano direction parameters </summary>
		/// <param name="iMovement"> the number that represents the direction parameters in flags</param>
		public DirectionEventArgs(int iMovement)
		{
			// Bits map as 1 right, 2 left, 4 up, 8 down, 16 forward, 32 backward; for example 5
			// sets MoveRight and MoveUp.
			this.MoveUp=((iMovement & 4)>0);
			this.MoveDown=((iMovement & 8)>0);
			this.MoveLeft=((iMovement & 2)>0);
			this.MoveRight=((iMovement & 1)>0);
			this.MoveForward=((iMovement & 16)>0);
			this.MoveBackward=((iMovement & 32) >0);
		}

		/// <summary> Destructor for the direction event arguments </summary>
		~DirectionEventArgs()
		{
			// There's no need to delete an manage data.
		}

	}

	internal class SigCapImageConditioningStatus
	{
		private const string INTERMEC_CAB_VERSON_PATH =
			"\\Software\\Intermec\\Version";
		
		private const string IVA_VALUE_NAME = "IVA";
		private const string DCE_VALUE_NAME = "DCE";
		
		// Versions of the software before IDC and BugFix come into this category
		private const double IMAGER_CONDITIONING_NORMAL_SETTING_START = 1.0;
	
		private static bool supportSigCapImageConditioning = false;

		public SigCapImageConditioningStatus()
		{
		}
		
		[DllImport("ITCImager.DLL", EntryPoint="GetImageConditioningStatus")]
		internal static extern bool GetImageConditioningStatus(Byte[] rgbCommandBuff,
			int CommandSize, byte[] retBuffer, ref int retBufferSize);
		
		private static bool ImageConditioningVersion(ref int num1, ref int num2)
		{
			bool Result = false;
			int iSize = 2, retSize = -1;
			byte[] abytCommand = new byte[iSize], abytRetArray = new byte[64];

			abytCommand[0] = 0x20; abytCommand[1] = 0x80;
			Result = SigCapImageConditioningStatus.GetImageConditioningStatus(
				abytCommand, iSize, abytRetArray, ref retSize);

			// If it succeeds, get the numbers.
			if (Result)
			{
				// Major and minor version come from the third and fourth reply bytes.
				num1 = abytRetArray[2];
				num2 = abytRetArray[3];
			}
			else
			{
				Result = false;
			}

			return (Result);
		}


		
		/// <summary>Determines if device and version support image conditioning
		///  and sets a static variable to indicate this.</summary>
		internal static void CheckSignatureCaptureImageConditioningStatu()
		{
			int num1 = 0, num2 = 0;
			double dReleaseVersion = 0.0;
			
			// Get Image Conditioning release version if it has it.
			if (ImageConditioningVersion(ref num1, ref num2))
				dReleaseVersion = (double)num1 + ((double)num2 / 10.0);

			// Determine if this version is >= 1.0
			if (dReleaseVersion >= IMAGER_CONDITIONING_NORMAL_SETTING_START) 
			{
				// Both the conditioning version and the firmware version must qualify; the result
				// is static and shared by every instance.
				if (IntermecSettingSupportsImageConditioning()) 
				{
					supportSigCapImageConditioning = true;
				}
				else 
				{
					supportSigCapImageConditioning = false;
				}
			}
			else
			{
				supportSigCapImageConditioning = false;
			}
		}


		/// <summary>Determines from the IVA or DCE version in the registry whether
		///          the device firmware supports image conditioning. </summary>
		private static bool IntermecSettingSupportsImageConditioning()
		{
			bool Result = false;

			// Minimum device firmware version that supports it.
			int[] abyOnVersions = {
				5 , 6 , 72 , 3294};
			
			string[] Versions = new string[4];
			
			// Get the Intermec version number to compare to the minimum version.
			try 
			{
				RegistryKey oKey;
				bool bIva = false, bDce = false;

				// OpenSubKey(keyname) could trap exception for non-existent keyname
				oKey = Registry.LocalMachine.OpenSubKey(
					SigCapImageConditioningStatus.INTERMEC_CAB_VERSON_PATH);
				if(oKey == null)
				{
					return false;
				}				

				object oCommonOSVersIVA = oKey.GetValue(IVA_VALUE_NAME);
				string sVersion;
     
				if (oCommonOSVersIVA == null)
					bIva = false;
				else
				{
					bIva = true;
					// The first four characters of the IVA string are dropped before splitting on
					// dots; a value shorter than four characters throws and is caught below as
					// unsupported.
					sVersion = ((string)oCommonOSVersIVA).Substring(
						4 ,((string)oCommonOSVersIVA).Length - 4);
					Versions = sVersion.Split('.');
				}

				// if not IVA check DCE
				if (!bIva)
				{
					// DCE is only consulted when IVA is absent; it is used whole, with no prefix
					// removed.
					object oCommonOSVersDCE = oKey.GetValue(DCE_VALUE_NAME);
					if (oCommonOSVersDCE == null)
						return (false);
					else
					{
						// !! since we are choosing between either IVA or DCE,
						// only one of these is used. !!
						bDce = true;

						sVersion = (string)oCommonOSVersDCE;
						Versions = sVersion.Split('.');
					}
				}


				if ( bIva || bDce )
				{
					// Only four-part versions are compared; any other count is treated as
					// unsupported.
					if ( Versions.Length == abyOnVersions.Length ) 
					{
						// If this version is larger, then it supports Imager Conditioning.
						int x = 0;
						for (x = 0 ; x < 4 ; x++)
						{
							// Parts are compared most significant first against 5.6.72.3294; the
							// first differing part decides, and an exact match counts as
							// supported. A non-numeric part throws and yields false.
							if (int.Parse(Versions[x]) > abyOnVersions[x])
							{
								return Result = true;
							}
							else if (int.Parse(Versions[x]) < abyOnVersions[x])
							{
								return Result = false;
							}
						}
						// if we get to here, they're equal, so it's on.
						Result = true;

						return (Result);
					}
					else
					{
						return false;
					}
				}
				else
				{
					return false;
				}
			}
			catch (Exception ex)
			{
				// Any registry or parsing failure means unsupported, never an exception to the
				// caller.
				string sTmp = ex.Message;
				return (false);
			}
		}

		/// <summary> true if supports signature capture image conditioning, false if not </summary>
		internal static bool SigCapImageConditioningSupported
		{
			get
			{
				return (supportSigCapImageConditioning);
			}
		}
	}


	/// <summary>Special SignatureCaptureException that is thrown </summary>
	public class SignatureCaptureException : Exception
	{
		/// <summary>The hResult value that caused this exception </summary>
		public int hResult;

		/// <summary>Constructor for the signature capture exception </summary>
		/// <param name="hResult"> The hResult value that caused this exception</param>
		/// <param name="Message"> A string to indicate what went wrong (a message about hResult)</param>
		public SignatureCaptureException(int hResult, string Message) : base (Message)
		{
			this.hResult = hResult;
		}
	}
}
