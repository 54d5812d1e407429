using System.Collections.Generic;
using System.Drawing;

namespace Welmero.CoreFoundation
{
    // What the music pages do with a song's covers: the first picture is the cover shown and
    // saved. A page that takes the cover as an image (the video list) reads and sets the first
    // picture through the conversions.
    public partial class AlbumImages
    {
        /// <summary>Puts a picture at index (past the end: appended).</summary>
        public void Insert(Image image, int index)
        {
            if (image == null)
                return;
            if (index < 0 || index > mPictures.Count)
                index = mPictures.Count;
            mPictures.Insert(index, new KeyValuePair<string, Image>("", image));
        }

        /// <summary>Another name of Insert.</summary>
        public void Add(Image image, int index)
        {
            Insert(image, index);
        }

        /// <summary>Another name of Insert.</summary>
        public void AddPicture(Image image, int index)
        {
            Insert(image, index);
        }

        /// <summary>Replaces the picture at index (or adds it).</summary>
        public void SetImage(Image image, int index)
        {
            if (index >= 0 && index < mPictures.Count)
                mPictures[index] = new KeyValuePair<string, Image>(mPictures[index].Key, image);
            else
                Insert(image, index);
        }

        public void Clear()
        {
            mPictures.Clear();
        }

        /// <summary>The first picture (the cover), or null.</summary>
        public static implicit operator Image(AlbumImages images)
        {
            return images == null || images.mPictures.Count == 0 ? null : images.mPictures[0].Value;
        }

        /// <summary>Covers holding just that picture.</summary>
        public static implicit operator AlbumImages(Image image)
        {
            AlbumImages images = new AlbumImages();
            images.Insert(image, 0);
            return images;
        }
    }
}
