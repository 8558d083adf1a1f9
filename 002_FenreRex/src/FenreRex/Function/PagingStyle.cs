namespace FenreRex.Function
{
	/// <summary>
	/// Enumerates the possible styles for paging.
	/// </summary>
	public enum PagingStyle
	{
		Default
	}
}
