using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;

namespace SharePodLib.Exceptions
{
	/// <summary>
	/// Exception type with no members of its own; callers can tell it apart from other library
	/// failures by catching this type.
	/// </summary>
	public partial class UnsupportedIPodException : BaseSharePodLibException
	{
	}
}
