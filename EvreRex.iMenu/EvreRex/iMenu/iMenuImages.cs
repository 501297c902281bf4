/*
 * Component that owns a TImageCollection and re-raises the collection's PropertyChanged events
 * through its own event, keeping the collection as sender rather than this component. Replacing
 * Images moves the subscription from the old collection to the new one.
 */
using System.ComponentModel;

namespace EvreRex.iMenu
{
	public class iMenuImages : Component, INotifyPropertyChanged
	{
		public iMenuImages()
		{
			// The field initializer has already created the collection, so the getter here returns
			// it and the handler attaches to it.
			this.Images.PropertyChanged += new PropertyChangedEventHandler(HandleImagesPropertyChanged);
		}

		protected virtual void OnPropertyChanged(PropertyChangedEventArgs e)
		{
			if(PropertyChanged != null)
				PropertyChanged(this, e);
		}

		private void HandleImagesPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if(PropertyChanged != null)
				PropertyChanged(sender, e);
		}

		public TImageCollection Images
		{
			set
			{
				if(this.images != null)
					this.images.PropertyChanged -= new PropertyChangedEventHandler(HandleImagesPropertyChanged);
				this.images = value;
				this.images.PropertyChanged += new PropertyChangedEventHandler(HandleImagesPropertyChanged);
			}
			get
			{
				return this.images;
			}
		}

		public event PropertyChangedEventHandler PropertyChanged;
		private TImageCollection images = new TImageCollection();
	}
}
