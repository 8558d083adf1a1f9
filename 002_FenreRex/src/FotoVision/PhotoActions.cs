namespace FotoVision
{
	/// <summary>
	/// Enumerates the potential actions that can be performed upon a photo.
	/// </summary>
	public enum PhotoAction
	{
		RotateLeft, RotateRight, FlipHorizontal, FlipVertical, ConvertSepia, ConvertGrayscale, Brightness, Contrast, Gamma, Saturation, Crop
	}

	/// <summary>
	/// Enumerates the context actions that can be performed on photos.
	/// </summary>
	public enum PhotosContextAction
	{
		PhotoShow, PhotoShowDetails, PhotoActions, SelectAll, RotateLeft, RotateRight, Rename, Delete, PreviousPhoto, NextPhoto
	}

	/// <summary>
	/// Enumerates the possible modes used to show details for a photo.
	/// </summary>
	public enum DetailsMode
	{
		None, PhotoDetails, PhotoActions, AlbumDetails
	}

	/// <summary>
	/// Enumerate the actions that can be performed by a PhotosControl instance;
	/// </summary>
	public enum PhotosMode
	{
		Thumbnails, PhotoAction, PhotoShow
	}

	public enum DetailsCommandButton
	{
		Save, Reset, Undo, Redo, ClearCrop
	}
}
