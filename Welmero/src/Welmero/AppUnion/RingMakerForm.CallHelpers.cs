/*
 * Static helpers that each cast their object arguments to a concrete type and forward to one
 * framework member, returning results as object where the signature says so.
 */
using System;
using System.Security.Cryptography;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using System.Diagnostics;
using System.IO;
using Welmero.Components;

namespace Welmero.AppUnion
{
	public partial class RingMakerForm : Welmero.Components.tbBaseGuiForm
	{
		internal static int GetRingMusicLength(object panel)
		{
			return ((tbRingPanel)panel).ndMusicLength;
		}

		/// <summary>
		/// The NumericUpDown setter throws ArgumentOutOfRangeException when value lies outside
		/// Minimum..Maximum.
		/// </summary>
		internal static void SetNumericValue(object control, decimal value)
		{
			((NumericUpDown)control).Value = value;
		}

		internal static decimal ToDecimal(int value)
		{
			return (decimal)value;
		}

		internal static object CombinePaths(object path1, object path2)
		{
			return Path.Combine((string)path1, (string)path2);
		}

		internal static object GetStartInfo(object process)
		{
			return ((Process)process).StartInfo;
		}

		internal static object ConcatStrings(object values)
		{
			return string.Concat((string[])values);
		}

		internal static bool StartProcess(object process)
		{
			return ((Process)process).Start();
		}

		internal static object TrimString(object text)
		{
			return ((string)text).Trim();
		}

		/// <summary>
		/// Culture-sensitive search that returns -1 when value is absent and 0 when value is empty.
		/// </summary>
		internal static int IndexOfText(object text, object value)
		{
			return ((string)text).IndexOf((string)value);
		}

		/// <summary>
		/// A negative start throws ArgumentOutOfRangeException, so a -1 from IndexOfText must be
		/// checked first; a start equal to the length yields an empty string.
		/// </summary>
		internal static object SubstringFrom(object text, int startIndex)
		{
			return ((string)text).Substring(startIndex);
		}

		internal static bool IsProcessExited(object process)
		{
			return ((Process)process).HasExited;
		}

		private delegate void StatusChangedHandler(bool bDispose, string sUrl);

		private delegate void MessageHandler(String filename);
	}
}
