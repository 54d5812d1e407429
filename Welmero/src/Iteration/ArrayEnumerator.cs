/*
 * Walks an object array through the non-generic IEnumerator contract: Reset puts the position
 * before the first item, and MoveNext advances it up to count minus one.
 */
using System.Collections;
using System.Runtime.CompilerServices;
namespace Iteration
{
	internal class ArrayEnumerator : IEnumerator
	{
		private object[] items;
		private int index;
		private int count;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool MoveNext()
		{
			// After Reset with count 3, index goes 0, 1, 2, then MoveNext returns false.
			if (this.index < checked(this.count - 1))
			{
				this.index = checked(this.index + 1);
				return true;
			}
			return false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Reset()
		{
			this.index = -1;
		}

		public object Current
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// At -1 (before the first item), Current returns null instead of indexing the
				// array.
				if (this.index == -1)
				{
					return null;
				}
				return this.items[this.index];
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
