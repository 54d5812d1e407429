/*
 * Static forwarding helpers for iPhoneDevice. Each method takes most of its arguments typed as
 * object, casts them to a concrete type and does one call, property read or assignment. The
 * concrete types include string, FileStream, iPhoneFile, DataTransferEventArgs, FileSystemProxy,
 * ZipInputStream and the event delegates. The methods share no state and need no call order,
 * except that the enumerator, zip-stream and progress-argument helpers work on objects the caller
 * keeps between calls. A value of the wrong runtime type fails at its cast with
 * InvalidCastException. A null reference passes the cast and reaches the target call unchanged.
 */
using ICSharpCode.SharpZipLib.Zip;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.Device
{
    /// <summary>
    /// Represents the iPhone.
    /// </summary>
    public partial class iPhoneDevice
    {
        /// <summary>
        /// Uses VB Strings.Left, so a length at or past the end returns the whole string ("abc"
        /// with 5 gives "abc"), and a negative length throws ArgumentException.
        /// </summary>
        internal static object GetLeftText(object text, int length)
        {
            return Strings.Left((string)text, length);
        }

        /// <summary>
        /// VB InStrRev searches backwards and returns a 1-based position, or 0 when the value is
        /// absent. A start of -1 begins at the last character: "a/b/c" searched for "/" from -1
        /// gives 4.
        /// </summary>
        internal static int FindLastIndex(object text, object value, int start, CompareMethod compare)
        {
            return Strings.InStrRev((string)text, (string)value, start, compare);
        }

        /// <summary>
        /// My.Computer derives from ServerComputer, so the returned object can be handed to
        /// GetFileSystemProxy below.
        /// </summary>
        internal static object GetMyComputer()
        {
            return App.MyServices.MyProject.Computer;
        }

        /// <summary>
        /// Opens with read access and lets other readers share the file. A missing path throws
        /// FileNotFoundException, and the caller owns and must dispose the returned stream.
        /// </summary>
        internal static object OpenFileStream(object path)
        {
            return File.OpenRead((string)path);
        }

        /// <summary>
        /// Returns the number of bytes actually read, which may be fewer than count. Only 0 marks
        /// end of file.
        /// </summary>
        internal static int ReadFileBytes(object stream, object buffer, int offset, int count)
        {
            return ((FileStream)stream).Read((byte[])buffer, offset, count);
        }

        /// <summary>
        /// VB Mid takes a 1-based start: "abcdef" from 3 gives "cdef". A start past the end gives
        /// an empty string, and a start below 1 throws ArgumentException.
        /// </summary>
        internal static object GetSubstring(object text, int start)
        {
            return Strings.Mid((string)text, start);
        }

        /// <summary>
        /// DateAndTime.Timer counts seconds since midnight, so the difference of two readings taken
        /// across midnight comes out negative.
        /// </summary>
        internal static double GetTimerSeconds()
        {
            return DateAndTime.Timer;
        }

        /// <summary>
        /// Reports the full stream length in bytes, whatever the current read position.
        /// </summary>
        internal static long GetFileStreamLength(object stream)
        {
            return ((FileStream)stream).Length;
        }

        /// <summary>
        /// FileSize is a long and can hold sizes past 2 GB, unlike the int Speed and LastTransSize
        /// set by the next two helpers.
        /// </summary>
        internal static void SetTransferFileSize(object args, long value)
        {
            ((DataTransferEventArgs)args).FileSize = value;
        }

        internal static void SetTransferSpeed(object args, int value)
        {
            ((DataTransferEventArgs)args).Speed = value;
        }

        internal static void SetLastTransferSize(object args, int value)
        {
            ((DataTransferEventArgs)args).LastTransSize = value;
        }

        /// <summary>
        /// A handler raised through RaiseDataTransfer receives this same DataTransferEventArgs
        /// instance. Any Cancel it sets is therefore visible here afterwards.
        /// </summary>
        internal static bool IsTransferCanceled(object args)
        {
            return ((DataTransferEventArgs)args).Cancel;
        }

        internal static void WriteFileChunk(object file, object buffer, int offset, int count)
        {
            ((iPhoneFile)file).Write((byte[])buffer, offset, count);
        }

        /// <summary>
        /// Pairs with SetTransferSize to keep a running byte count: read TransSize, add the chunk
        /// length, write it back. For example, 8192 plus a 4096-byte chunk stores 12288.
        /// </summary>
        internal static long GetTransferSize(object args)
        {
            return ((DataTransferEventArgs)args).TransSize;
        }

        internal static void SetTransferSize(object args, long value)
        {
            ((DataTransferEventArgs)args).TransSize = value;
        }

        internal static long GetFilePosition(object file)
        {
            return ((iPhoneFile)file).Position;
        }

        /// <summary>
        /// ToString includes the exception type, message and stack trace, whereas
        /// GetExceptionMessage returns only Message.
        /// </summary>
        internal static object GetExceptionText(object exception)
        {
            return ((Exception)exception).ToString();
        }

        internal static object LongToString(long value)
        {
            return Conversions.ToString(value);
        }

        internal static void LogMessage(object message)
        {
            Welmero.CoreFoundation.Common.Log((string)message);
        }

        internal static void SetLastErrorMessage(object args, object message)
        {
            ((DataTransferEventArgs)args).LastErrMsg = (string)message;
        }

        /// <summary>
        /// Calls the handler synchronously on the current thread. A null handler throws
        /// NullReferenceException, so callers must check for subscribers first.
        /// </summary>
        internal static void RaiseDataTransfer(object handler, object args)
        {
            ((DataTransferEventHandler)handler).Invoke((DataTransferEventArgs)args);
        }

        /// <summary>
        /// Returns false when the path names a file rather than a directory.
        /// </summary>
        internal static bool CheckDirectoryExists(object fileSystem, object path)
        {
            return ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).DirectoryExists((string)path);
        }

        /// <summary>
        /// string.Concat treats null as empty, so "a" joined with null gives "a".
        /// </summary>
        internal static object ConcatTwoStrings(object first, object second)
        {
            return string.Concat((string)first, (string)second);
        }

        /// <summary>
        /// Used with GetItemEnumerator and GetEnumeratorCurrent to walk object-typed collections:
        /// MoveNext must return true before each Current read.
        /// </summary>
        internal static bool MoveNextItem(object enumerator)
        {
            return ((IEnumerator)enumerator).MoveNext();
        }

        /// <summary>
        /// Returns the FileSystemProxy that every helper here taking a fileSystem argument casts
        /// back to.
        /// </summary>
        internal static object GetFileSystemProxy(object computer)
        {
            return ((Microsoft.VisualBasic.Devices.ServerComputer)computer).FileSystem;
        }

        /// <summary>
        /// Returns false for a path that names a directory.
        /// </summary>
        internal static bool CheckFileExists(object fileSystem, object path)
        {
            return ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).FileExists((string)path);
        }

        /// <summary>
        /// FileSystemProxy.DeleteFile throws FileNotFoundException for a missing file, unlike
        /// DeleteLocalFile below, which uses File.Delete and ignores one.
        /// </summary>
        internal static void RemoveFile(object fileSystem, object path)
        {
            ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).DeleteFile((string)path);
        }

        internal static object GetDirectoryNameOf(object device, object path)
        {
            return ((iPhoneDevice)device).GetDirectoryName((string)path);
        }

        internal static object GetLinkTarget(object fileInfo)
        {
            return ((iPhoneFileInfo)fileInfo).LinkTarget;
        }

        internal static int ReadFileChunk(object file, object buffer, int offset, int count)
        {
            return ((iPhoneFile)file).Read((byte[])buffer, offset, count);
        }

        internal static long GetRemoteFileSize(object device, IntPtr afcHandle, object path)
        {
            return ((iPhoneDevice)device).FileSize(afcHandle, (string)path);
        }

        internal static long GetTransferFileSize(object args)
        {
            return ((DataTransferEventArgs)args).FileSize;
        }

        /// <summary>
        /// FileInfo caches its data, so Length reflects the file when the info was created or last
        /// refreshed. It throws FileNotFoundException if the file does not exist.
        /// </summary>
        internal static long GetFileInfoLength(object fileInfo)
        {
            return ((FileInfo)fileInfo).Length;
        }

        internal static void DeleteLocalFile(object path)
        {
            File.Delete((string)path);
        }

        /// <summary>
        /// Also creates missing parent directories, and does nothing if the directory already
        /// exists.
        /// </summary>
        internal static void CreateDirectoryAt(object fileSystem, object path)
        {
            ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).CreateDirectory((string)path);
        }

        internal static object ListRemoteFiles(object device, IntPtr afcHandle, object path)
        {
            return ((iPhoneDevice)device).GetFiles(afcHandle, (string)path);
        }

        /// <summary>
        /// Trims only the given characters from the end: "a/b//" with '/' gives "a/b". A null or
        /// empty array trims white space instead.
        /// </summary>
        internal static object TrimTrailingChars(object text, object trimChars)
        {
            return ((string)text).TrimEnd((char[])trimChars);
        }

        internal static object ListRemoteDirectories(object device, IntPtr afcHandle, object path)
        {
            return ((iPhoneDevice)device).GetDirectories(afcHandle, (string)path);
        }

        internal static object DownloadFileFromPhone(object device, IntPtr afcHandle, object path, object handler)
        {
            return ((iPhoneDevice)device).ReadFileFromPhone(afcHandle, (string)path, (DataTransferEventHandler)handler);
        }

        internal static object OpenPhoneFile(object device, IntPtr afcHandle, object path)
        {
            return iPhoneFile.OpenRead((iPhoneDevice)device, afcHandle, (string)path);
        }

        /// <summary>
        /// The MemoryStream grows as needed, so writes are not limited by its initial capacity.
        /// </summary>
        internal static void WriteMemoryBytes(object stream, object buffer, int offset, int count)
        {
            ((MemoryStream)stream).Write((byte[])buffer, offset, count);
        }

        /// <summary>
        /// In a 32-bit process a value outside the Int32 range throws OverflowException.
        /// </summary>
        internal static IntPtr LongToIntPtr(long value)
        {
            return new IntPtr(value);
        }

        internal static IntPtr IntToIntPtr(int value)
        {
            return new IntPtr(value);
        }

        internal static object GetSpecialDirectories(object fileSystem)
        {
            return ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).SpecialDirectories;
        }

        /// <summary>
        /// Returns the current user's temporary folder path as a string.
        /// </summary>
        internal static object GetTempDirectory(object specialDirectories)
        {
            return ((Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy)specialDirectories).Temp;
        }

        internal static kAMDError GetAmdError(object device, int code)
        {
            return ((iPhoneDevice)device).ToAmdError(code);
        }

        /// <summary>
        /// Compares raw pointer values, for example against IntPtr.Zero to detect a missing native
        /// handle.
        /// </summary>
        internal static bool IntPtrEquals(IntPtr first, IntPtr second)
        {
            return first == second;
        }

        /// <summary>
        /// The pointer must come from the COM task allocator, and freeing it twice corrupts the
        /// heap. IntPtr.Zero is ignored.
        /// </summary>
        internal static void FreeNativeMemory(IntPtr pointer)
        {
            Marshal.FreeCoTaskMem(pointer);
        }

        /// <summary>
        /// RuntimeHelpers.GetObjectValue returns a new boxed copy of a boxed value type and the
        /// same reference for anything else. Changes to a copied struct therefore leave the
        /// original untouched.
        /// </summary>
        internal static object GetObjectCopy(object value)
        {
            return System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value);
        }

        internal static IntPtr ToCFType(object value)
        {
            return CoreFoundation.CFTypeFromManagedType(value);
        }

        internal static bool SendMessageToDevice(object device, int sock, IntPtr message)
        {
            return ((iPhoneDevice)device).send_message(sock, message);
        }

        /// <summary>
        /// Gives the unmanaged size of the object's type in bytes. Null throws
        /// ArgumentNullException.
        /// </summary>
        internal static int GetMarshalSize(object value)
        {
            return Marshal.SizeOf(value);
        }

        internal static DateTime GetCurrentDateTime()
        {
            return DateTime.Now;
        }

        /// <summary>
        /// GetNextEntry returns null once no entries remain. It also positions the stream at the
        /// new entry's data, so ReadZipBytes then reads that entry.
        /// </summary>
        internal static object GetNextZipEntry(object zipStream, bool decompress)
        {
            return ((ZipInputStream)zipStream).GetNextEntry();
        }

        /// <summary>
        /// Entry names are stored with forward slashes and may carry a directory prefix, such as
        /// "Payload/App.app/Info.plist".
        /// </summary>
        internal static object GetZipEntryName(object entry)
        {
            return ((ZipEntry)entry).Name;
        }

        /// <summary>
        /// Returns false for directory entries, which have no data to read.
        /// </summary>
        internal static bool IsZipEntryFile(object entry)
        {
            return ((ZipEntry)entry).IsFile;
        }

        /// <summary>
        /// Returns decompressed bytes of the current entry only, and 0 at that entry's end.
        /// </summary>
        internal static int ReadZipBytes(object zipStream, object buffer, int offset, int count)
        {
            return ((ZipInputStream)zipStream).Read((byte[])buffer, offset, count);
        }

        internal static object GetExceptionMessage(object exception)
        {
            return ((Exception)exception).Message;
        }

        /// <summary>
        /// Casts to the base InflaterInputStream, so a ZipInputStream is accepted here too.
        /// </summary>
        internal static long GetInflaterPosition(object stream)
        {
            return ((ICSharpCode.SharpZipLib.Zip.Compression.Streams.InflaterInputStream)stream).Position;
        }

        internal static void SetTransferSuccess(object args, bool value)
        {
            ((DataTransferEventArgs)args).Success = value;
        }

        /// <summary>
        /// The result keeps the leading dot: "app.ipa" gives ".ipa", and a name without an
        /// extension gives an empty string.
        /// </summary>
        internal static object GetPathExtension(object path)
        {
            return System.IO.Path.GetExtension((string)path);
        }

        /// <summary>
        /// Unlike RaiseDataTransfer, this passes a sender along with the arguments. A null handler
        /// throws NullReferenceException.
        /// </summary>
        internal static void RaiseInstallApplication(object handler, object sender, object args)
        {
            ((InstallApplicationEventHandler)handler).Invoke(sender, (InstallApplicationEventArgs)args);
        }

        /// <summary>
        /// With SearchOption.AllDirectories the listing recurses through every subdirectory.
        /// TopDirectoryOnly lists only direct children.
        /// </summary>
        internal static object GetLocalDirectories(object path, object searchPattern, System.IO.SearchOption option)
        {
            return Directory.GetDirectories((string)path, (string)searchPattern, option);
        }

        internal static object ReadPlistFile(object path)
        {
            return CoreFoundation.ReadPlist_managed((string)path);
        }

        /// <summary>
        /// Nonzero numbers give true, strings "True"/"False" are accepted in any case, and numeric
        /// strings are parsed. Other values throw InvalidCastException.
        /// </summary>
        internal static bool ToBooleanValue(object value)
        {
            return Conversions.ToBoolean(value);
        }

        /// <summary>
        /// Returns the text after the last separator: "a/b/c.plist" gives "c.plist", and a path
        /// ending in a separator gives an empty string.
        /// </summary>
        internal static object GetPathFileName(object path)
        {
            return System.IO.Path.GetFileName((string)path);
        }

        /// <summary>
        /// Resolves memberName at run time on instance, or on type when instance is null. copyBack
        /// receives flags telling which ByRef arguments were written back.
        /// </summary>
        internal static object LateGetMember(object instance, Type type, object memberName, object arguments, object argumentNames, object typeArguments, object copyBack)
        {
            return NewLateBinding.LateGet(instance, type, (string)memberName, (object[])arguments, (string[])argumentNames, (Type[])typeArguments, (bool[])copyBack);
        }

        internal static object GetItemEnumerator(object items)
        {
            return ((IEnumerable)items).GetEnumerator();
        }

        internal static object GetEnumeratorCurrent(object enumerator)
        {
            return ((IEnumerator)enumerator).Current;
        }

        /// <summary>
        /// String.Contains compares ordinally. A null value throws ArgumentNullException.
        /// </summary>
        internal static bool StringContains(object text, object value)
        {
            return ((string)text).Contains((string)value);
        }

        /// <summary>
        /// VB InStr gives a 1-based position and 0 when absent: "/" in "Payload/App.app" gives 8.
        /// </summary>
        internal static int FindIndexOf(object text, object value, CompareMethod compare)
        {
            return Strings.InStr((string)text, (string)value, compare);
        }

        /// <summary>
        /// With overwrite true, the source is merged into an existing destination and same-named
        /// files are replaced. With false, a conflict throws IOException.
        /// </summary>
        internal static void MoveDirectoryTo(object fileSystem, object source, object destination, bool overwrite)
        {
            ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).MoveDirectory((string)source, (string)destination, overwrite);
        }

        internal static object ConcatFourStrings(object first, object second, object third, object fourth)
        {
            return string.Concat((string)first, (string)second, (string)third, (string)fourth);
        }

        internal static int UnzipToPhone(object device, IntPtr afcHandle, object zipPath, object targetPath, object handler)
        {
            return ((iPhoneDevice)device).UnzipFileToPhone(afcHandle, (string)zipPath, (string)targetPath, (DataTransferEventHandler)handler);
        }

        internal static Guid CreateNewGuid()
        {
            return Guid.NewGuid();
        }

        /// <summary>
        /// Both parts are evaluated before IIf runs, and the chosen one comes back as object.
        /// </summary>
        internal static object SelectValue(bool condition, object truePart, object falsePart)
        {
            return Interaction.IIf(condition, truePart, falsePart);
        }

        internal static bool CopyFileToPhoneWithProgress(object device, IntPtr afcHandle, object sourcePath, object targetPath, object handler)
        {
            return ((iPhoneDevice)device).CopyToPhone(afcHandle, (string)sourcePath, (string)targetPath, (DataTransferEventHandler)handler);
        }

        internal static void ClearApplicationCache(object device)
        {
            ((iPhoneDevice)device).ApplicationCacheClear();
        }

        internal static bool ZipContainsEntry(object zipPath, object entryName)
        {
            return Welmero.CoreFoundation.Utility.zipContains((string)zipPath, (string)entryName);
        }

        internal static int UnzipArchive(object zipPath, object targetPath, object entries)
        {
            return Welmero.CoreFoundation.Utility.unzip((string)zipPath, (string)targetPath, (string[])entries);
        }

        /// <summary>
        /// Returns false instead of throwing for a bad or inaccessible path.
        /// </summary>
        internal static bool LocalDirectoryExists(object path)
        {
            return Directory.Exists((string)path);
        }

        internal static IntPtr GetAfcHandle(object device, object bundleId)
        {
            return ((iPhoneDevice)device).GetAfcByFileSharing((string)bundleId);
        }

        internal static bool CopyFileToPhone(object device, IntPtr afcHandle, object sourcePath, object targetPath)
        {
            return ((iPhoneDevice)device).CopyToPhone(afcHandle, (string)sourcePath, (string)targetPath);
        }

        /// <summary>
        /// DeleteAllContents removes the whole tree, while ThrowIfDirectoryNonEmpty throws
        /// IOException if anything is inside.
        /// </summary>
        internal static void RemoveDirectoryWithOption(object fileSystem, object path, DeleteDirectoryOption option)
        {
            ((Microsoft.VisualBasic.MyServices.FileSystemProxy)fileSystem).DeleteDirectory((string)path, option);
        }

        internal static object ResolveArchivePath(object device, object bundleId)
        {
            return ((iPhoneDevice)device).GetArchiveFilePath((string)bundleId);
        }

        /// <summary>
        /// VB conversion rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. Values outside the
        /// Int32 range throw OverflowException.
        /// </summary>
        internal static int ToIntegerValue(object value)
        {
            return Conversions.ToInteger(value);
        }

        internal static bool RemoveArchiveFromPhone(object device, object bundleId, object handler)
        {
            return ((iPhoneDevice)device).RemoveArchive((string)bundleId, (TalkingStatusEventHandler)handler);
        }

        internal static object ReceiveMessageFromDevice(object device, int sock)
        {
            return ((iPhoneDevice)device).receive_message(sock);
        }

        internal static void RaiseTalkingStatus(object handler, object args)
        {
            ((TalkingStatusEventHandler)handler).Invoke((TalkingStatusEventArgs)args);
        }

        internal static bool RestoreArchiveToPhone(object device, object bundleId, object handler)
        {
            return ((iPhoneDevice)device).RestoreArchive((string)bundleId, (TalkingStatusEventHandler)handler);
        }

        internal static bool SendManagedMessage(object device, int sock, object message)
        {
            return ((iPhoneDevice)device).send_message_managed(sock, message);
        }

        internal static void ClearApplicationCacheOption(object device, bool clearAll)
        {
            ((iPhoneDevice)device).ApplicationCacheClear(clearAll);
        }

        /// <summary>
        /// StartsWith(string) compares using the current culture, not ordinally. A null value
        /// throws ArgumentNullException.
        /// </summary>
        internal static bool StringStartsWith(object text, object value)
        {
            return ((string)text).StartsWith((string)value);
        }

        internal static void DeleteRemoteFile(object device, object path)
        {
            ((iPhoneDevice)device).DeleteFile((string)path);
        }

        internal static void DeleteRemoteDirectory(object device, object path, bool recursive)
        {
            ((iPhoneDevice)device).DeleteDirectory((string)path, recursive);
        }

        /// <summary>
        /// Runs queued window messages, so UI handlers can execute re-entrantly inside the calling
        /// method before this returns.
        /// </summary>
        internal static void ProcessPendingEvents()
        {
            Application.DoEvents();
        }

        internal static object GetProductVersion(object device)
        {
            return ((iPhoneDevice)device).ProductVersion;
        }

        internal static void ResetDeviceState(object device)
        {
            ((iPhoneDevice)device).ResetState();
        }

        /// <summary>
        /// Returns the same local-time value as GetCurrentDateTime, through the VB runtime.
        /// </summary>
        internal static DateTime GetLocalNow()
        {
            return DateAndTime.Now;
        }

        /// <summary>
        /// Reads the default indexed property or array element of instance, with arguments as the
        /// indices.
        /// </summary>
        internal static object LateGetIndexed(object instance, object arguments, object argumentNames)
        {
            return NewLateBinding.LateIndexGet(instance, (object[])arguments, (string[])argumentNames);
        }

        internal static object ReadObjectAt(object device, int index, object key)
        {
            return ((iPhoneDevice)device).ReadObject(index, (string)key);
        }

        internal static object ReadNamedValue(object device, int index, object key)
        {
            return ((iPhoneDevice)device).ReadValue(index, (string)key);
        }

        internal static object GetItemValue(object device, int index)
        {
            return ((iPhoneDevice)device).GetItem(index);
        }

        /// <summary>
        /// Copies the list into a new array, so later list changes do not affect it.
        /// </summary>
        internal static object ToObjectArray(object list)
        {
            return ((List<object>)list).ToArray();
        }

        internal static object GetRange(object device, int start, int count)
        {
            return ((iPhoneDevice)device).GetItemRange(start, count);
        }

        internal static object GetValueByKey(object device, object key)
        {
            return ((iPhoneDevice)device).GetValue((string)key);
        }

        internal static bool CloseMobileSyncSession(object device)
        {
            return ((iPhoneDevice)device).CloseMobileSync();
        }

        internal static bool InvokeCheckKey(object device, object key)
        {
            return ((iPhoneDevice)device).CheckKey((string)key);
        }

        /// <summary>
        /// The last element of arguments is the value to assign, and the elements before it are the
        /// indices.
        /// </summary>
        internal static void LateSetIndexed(object instance, object arguments, object argumentNames, bool optimisticSet, bool rValueBase)
        {
            NewLateBinding.LateIndexSetComplex(instance, (object[])arguments, (string[])argumentNames, optimisticSet, rValueBase);
        }

        internal static object GetValueAt(object device, int index)
        {
            return ((iPhoneDevice)device).ReadValueAt(index);
        }
    }
}
