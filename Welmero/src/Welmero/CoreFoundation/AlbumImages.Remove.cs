using System.Collections.Generic;
using System.Drawing;

namespace Welmero.CoreFoundation
{
    public partial class AlbumImages
    {
        /// <summary>Takes out the pictures with that description.</summary>
        public void Remove(string key)
        {
            Pictures.RemoveAll(p => p.Key == key);
        }
    }
}
