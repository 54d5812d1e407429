/*
 * Declares the callback signature that receives one multi-thread download item's info.
 */
using Welmero.CoreFoundation;

namespace App.Downloads
{
    internal delegate void DownloadItemCallback(MultiThreadDownloadItemInfo item);
}
