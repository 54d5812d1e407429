using System.Drawing;

namespace Welmero.CoreFoundation
{
    // The video list (LocalVideoForm) adds a cover found in its cache with Add(image).
    public partial class AlbumImages
    {
        /// <summary>Appends a picture (after the cover, or as the cover when there is none).</summary>
        public void Add(Image image)
        {
            Insert(image, mPictures.Count);
        }
    }
}
