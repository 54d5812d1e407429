/*
 * Enumerates an object array by position: MoveNext advances a shared index that Current reads, and
 * Reset returns that index to -1, before the first element.
 */
using Microsoft.VisualBasic.CompilerServices;
using System.Collections;
using System.Runtime.CompilerServices;

namespace Enumeration
{
	internal class ObjectArrayEnumerator : IEnumerator
	{
		private object[] items;

		private int index;

		private int count;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool MoveNext()
		{
            // Starting from -1 with count 3, index moves to 0, 1 and 2, then MoveNext returns
            // false; checked arithmetic throws on overflow.
            if (index < checked(count - 1))
            {
                index = checked(index + 1);
                return true;
            }
            return false;
        }

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Reset()
		{
			index = -1;
		}

		public object Current
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
	            if (index == -1)
	            {
	                // At -1, Current yields null instead of reading items.
	                return null;
	            }
	            return items[index];
	        }
		}

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AlwaysTrue()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AlwaysFalse()
		{
			return false;
		}
	}
}
