using System;

namespace SharePodLib.Exceptions
{
	/// <summary>
	/// Exception that is thrown when a function is called but the function can only be used for an
	/// older or newer version of iPod.
	/// </summary>
	[Serializable()]
	public partial class UnsupportedIPodException : BaseSharePodLibException
	{
	}
}
