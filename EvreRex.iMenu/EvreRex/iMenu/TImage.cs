/*
 * Holds one native image for a menu, loaded from a file beside the executing assembly, an embedded
 * resource, a memory stream or a byte array, plus a separate designer bitmap. Loading runs only on
 * Windows CE; elsewhere IsDesignMode is true and the image stays unset. Load failures are shown in
 * message boxes instead of being thrown, so callers see no exception. Dispose releases both
 * images, and PropertyChanged is raised only by UseColorKey.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using EvreRex.TransparentControls;

namespace EvreRex.iMenu
{
	public class TImage : INotifyPropertyChanged, IDisposable
	{
		public TImage()
		{
		}

		#region Events

		public event PropertyChangedEventHandler PropertyChanged;
		protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
		{
			if (PropertyChanged != null)
				PropertyChanged(this, e);
		}

		#endregion Events

		#region Properties

		private bool useColorKey = false;
		public bool UseColorKey
		{
			get { return useColorKey; }
			set
			{
				if (useColorKey != value)
				{
					useColorKey = value;
					OnPropertyChanged(new PropertyChangedEventArgs("UseColorKey"));
				}
			}
		}
		/// <summary>
		/// Follows the designer serialization convention: the property is written only when its
		/// value is true; the other ShouldSerialize methods likewise skip null or empty values.
		/// </summary>
		protected virtual bool ShouldSerializeUseColorKey()
		{
			return useColorKey;
		}

		#region image

		private NativeImage image;
		internal virtual NativeImage GetImageData()
		{
			return this.image;
		}
		internal virtual void SetImageData(NativeImage value)
		{
			this.image = value;
		}

		#endregion image

		#region imageFromFile

		private string imageFromFile;
		public virtual string ImageFromFile
		{
			get{ return this.imageFromFile; }
			set 
			{ 
				// The name is kept even when the checks below fail, so the getter can return a
				// name whose image was never loaded.
				this.imageFromFile = value;
				if (this.imageFromFile != null && !IsDesignMode)
				{
					// The file is looked up beside the executing assembly: the directory of its
					// CodeBase, a backslash, then the given relative name.
					string exeDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase);
					string fileName = exeDir + @"\" + value;
					if (!File.Exists(fileName))
					{
						MessageBox.Show("Incorrect file name " + this.imageFromFile + ".\n" + "Component cannot load image from the file.",
							"Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
						return;
					}
					// This setter loads only when UsePngLibrary is false; when it is true, the
					// name is stored and no image is loaded here.
					if (!WinCESettings.UsePngLibrary)
					{
						try
						{
							// The extension check is case-insensitive, so ".PNG" passes; any other
							// extension shows a message and leaves the current image in place.
							if(Path.GetExtension(fileName).ToLower() != ".png")
							{
								MessageBox.Show("Incorrect file name " + this.imageFromFile + ".\n" + "Please use .png images",
									"Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
								return;
							}
							else
								this.SetImageData(NativeImage.FromFile(fileName));
						}
						catch(Exception)
						{
							MessageBox.Show("Incorrect file name " + this.imageFromFile + ".\n" + "This image is corrupted.",
								"Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
						}
					}
				}
			}
		}
		protected virtual bool ShouldSerializeImageFromFile()
		{
			return this.imageFromFile != null && !string.Empty.Equals(this.imageFromFile);
		}

		#endregion imageFromFile

		#region imageFromResx

		private string imageFromResx;
		public virtual string ImageFromResx
		{
			get{ return this.imageFromResx; }
			set 
			{
				this.imageFromResx = value;
				if (!IsDesignMode)
				{
					if(this.imageFromResx != null)
					{
						try
						{
							// GetCallingAssembly is the assembly of the code that invoked this
							// setter, so the resource name is resolved there rather than in this
							// library.
							Assembly assembly = Assembly.GetCallingAssembly();
							this.SetImageData(NativeImage.FromResource(assembly, imageFromResx));
						}
						catch(Exception)
						{
							MessageBox.Show("Incorrect assembly name or incorrect image's path. \nSpecify assembly name and then click OK button on the dialog.\nThe component cannot load image.",
								"Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
						}
					}
				}
			}
		}
		protected virtual bool ShouldSerializeImageFromResx()
		{
			return this.imageFromResx != null && !string.Empty.Equals(this.imageFromResx);
		}

		#endregion imageFromResx

		#region imageInDesigner

		private System.Drawing.Bitmap imageInDesigner;
		public virtual System.Drawing.Bitmap ImageInDesigner
		{
			get{ return this.imageInDesigner; }
			set 
			{ 
				// TImage owns the designer bitmap: the previous one is disposed before the new one
				// is stored.
				if(this.imageInDesigner != null)
				{
					this.imageInDesigner.Dispose();
					this.imageInDesigner = null;
				}
				this.imageInDesigner = value;
			}
		}
		protected virtual bool ShouldSerializeImageInDesigner()
		{
			return this.imageInDesigner != null;
		}

		#endregion imageInDesigner

		#region name

		private string name;
		public string Name
		{
			set { this.name = value; }
			get { return name; }
		}
		protected virtual bool ShouldSerializeName()
		{
			return this.Name != null && !string.Empty.Equals(this.Name);
		}

		#endregion name

		#endregion Properties

		#region IDisposable methods

		/// <summary>
		/// Releases both the loaded native image and the designer bitmap and nulls each field, so a
		/// second call does nothing.
		/// </summary>
		public void Dispose()
		{
			if(this.image != null)
			{
				this.image.Dispose();
				this.image = null;
			}
			if(this.imageInDesigner != null)
			{
				this.imageInDesigner.Dispose();
				this.imageInDesigner = null;
			}
		}

		#endregion IDisposable methods

		#region Help methods

		/// <summary> Determines whether in desing-mode</summary>
		protected bool IsDesignMode
		{
			// Treats every platform other than Windows CE as design time, so on a desktop the load
			// paths here create no native image.
			get { return (System.Environment.OSVersion.Platform != PlatformID.WinCE); }
		}

		/// <summary>
		/// Loads image from the assembly
		/// </summary>
		public void LoadImageFromAssembly(Assembly anAssembly, string aResourceName)
		{
			// Invalid arguments return before the current image is touched.
			if(anAssembly == null || aResourceName == null || aResourceName.Length == 0)
				return;
			// The old image is disposed before loading, so after a failure, or at design time, the
			// image is null rather than the previous one.
			if (this.image != null)
			{
				this.image.Dispose();
				this.image = null;
			}
			if (!IsDesignMode)
			{
				try 
				{
					this.SetImageData(NativeImage.FromResource(anAssembly, aResourceName));
				}
				catch(Exception)
				{
					System.Windows.Forms.MessageBox.Show("Incorrect file name or specify a valid color key."
						+ "\nThe component cannot load image." ,"Error",
						MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
				}
			}
		}


		private void LoadImageFromStream(MemoryStream aStream)
		{
			if (aStream == null)
				return;
			if (this.image != null)
			{
				this.image.Dispose();
				this.image = null;
			}
			if (!IsDesignMode)
			{
				try 
				{
					this.SetImageData(NativeImage.FromStream(aStream));
				}
				catch(Exception ex)
				{
					System.Windows.Forms.MessageBox.Show("Incorrect stream's data."
						+ ex.Message ,"Error",
						MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
				}
			}
		}

		/// <summary>
		/// Loads image from the byte-array 
		/// </summary>
		/// <param name="aData">Byte-array data</param>
		public void LoadImageFromArray(byte[] aData)
		{
			// Only null is rejected; an empty array reaches NativeImage.FromBytes, and any
			// exception it raises is shown with its message.
			if(aData == null)
				return;
			if (this.image != null)
			{
				this.image.Dispose();
				this.image = null;
			}
			if (!IsDesignMode)
			{
				try 
				{
					this.SetImageData(NativeImage.FromBytes(aData));
				}
				catch(Exception ex)
				{
					System.Windows.Forms.MessageBox.Show("Unable to load image."
						+ ex.Message ,"Error",
						MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
				}
			}
		}

		#endregion Help methods

	}
}
