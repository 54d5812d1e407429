/*
 * Email item that hands every constructor argument unchanged to vItem.
 */
using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    public class vEmail : vItem
    {
        /// <summary>
        /// Internal, so only this assembly can create instances.
        /// </summary>
        internal vEmail(string name, string parameters, string value, bool isCustom, Dictionary<string, string> dictExtend) : base(name, parameters, value, isCustom, dictExtend)
        {
        }
    }
}
