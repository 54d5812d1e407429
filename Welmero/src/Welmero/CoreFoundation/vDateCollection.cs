/*
 * Builds vDate entries from DateTime values and stores them through the base collection's Add.
 */
using System;

namespace Welmero.CoreFoundation
{
    public class vDateCollection : vCustomItemCollection<vDate>
    {
        public void Add(DateTime value)
        {
            // Defaults the type to Other and the label to empty.
            Add(value, vLabelType.Other, string.Empty);
        }

        public void Add(DateTime value, vLabelType type, string label)
        {
            Add(new vDate(value, type, label));
        }
    }
}
