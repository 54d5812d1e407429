using System;
using System.Drawing;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;

namespace Welmero.CoreFoundation
{
    public partial class PackageInfo
    {
        private Image mITunesArtwork;
        private bool mITunesArtworkRead;

        /// <summary>
        /// The large picture of the application kept in its package (the iTunesArtwork entry of
        /// the .ipa), null when the package has none.
        /// </summary>
        public Image iTunesArtwork
        {
            get
            {
                if (!mITunesArtworkRead && PackagePath.Length > 0 && File.Exists(PackagePath))
                {
                    mITunesArtworkRead = true;
                    try
                    {
                        using (ZipFile zip = new ZipFile(PackagePath))
                        {
                            ZipEntry entry = zip.GetEntry("iTunesArtwork");
                            if (entry != null)
                            {
                                mITunesArtwork = Image.FromStream(new MemoryStream(ReadEntry(zip, entry)));
                            }
                        }
                    }
                    catch (IOException)
                    {
                    }
                    catch (ZipException)
                    {
                    }
                    catch (ArgumentException)
                    {
                        // a picture the PC cannot draw
                    }
                }
                return mITunesArtwork;
            }
            set
            {
                mITunesArtwork = value;
                mITunesArtworkRead = true;
            }
        }
    }
}
