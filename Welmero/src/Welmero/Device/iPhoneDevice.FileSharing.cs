/*
 * Turns per-application property dictionaries, keyed by bundle identifier, into
 * FileSharingPackageInfo records. It refreshes disk-usage figures on records that already exist
 * and fills in item and account identifiers from a metadata file on the device.
 * ConvertToPackageInfos builds the records, and UpdateDiskUsages later updates those same objects
 * in place by matching identifier strings. UpdateFileSharingPackageInfo works on one record at a
 * time. It reads the metadata file over a file-sharing AFC connection and then marks the record,
 * so later calls skip the device round trip.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Welmero;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    public partial class iPhoneDevice : DeviceFunction
    {
        // Methods
        [MethodImpl(MethodImplOptions.NoInlining)]
        private Dictionary<string, FileSharingPackageInfo> ConvertToPackageInfos(Dictionary<object, object> dict)
        {
            // A new dictionary is always returned, so callers get an empty map rather than null
            // when the input is null or has no usable entries.
            Dictionary<string, FileSharingPackageInfo> dictionary = new Dictionary<string, FileSharingPackageInfo>();
            if (dict == null)
            {
                return dictionary;
            }
            // The try wraps the whole loop, so an exception from any one entry ends enumeration
            // and returns only the entries added before it.
            try
            {
                Dictionary<object, object>.Enumerator enumerator;
                using (enumerator = dict.GetEnumerator())
                {
                    FileSharingPackageInfo info;
                    while (enumerator.MoveNext())
                    {
                        KeyValuePair<object, object> current = enumerator.Current;
                        // Entries with a null key or a null value are skipped. Every other value
                        // is reached only through late binding, so it needs ContainsKey and an
                        // indexer at run time.
                        if (!ReferenceEquals(current.Key, null))
                        {
                            if (ReferenceEquals(current.Value, null))
                            {
                                continue;
                            }
                            info = new FileSharingPackageInfo();
                            FileSharingPackageInfo info2 = info;
                            info2.Identifier = Conversions.ToString(current.Key);
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "CFBundleShortVersionString" }, null, null, null)))
                            {
                                string packageType = Conversions.ToString(NewLateBinding.LateIndexGet(current.Value, new object[] { "CFBundlePackageType" }, null));
                                // IIf evaluates both enum arguments before choosing, and the match
                                // ignores case. For example, "IOSA" or "iosa" gives PXL, and
                                // "APPL" gives iPA.
                                info2.PackageType = (PackageType)Conversions.ToInteger(RuntimeHelpers.GetObjectValue(Interaction.IIf(StringType.StrCmp(packageType.ToLower(), "iosa", false) == 0, PackageType.PXL, PackageType.iPA)));
                                try
                                {
                                    // Enum.Parse is case-sensitive here. If packageType is not an
                                    // ApplicationType name, the exception is swallowed and
                                    // ApplicationType keeps whatever value the new object started
                                    // with.
                                    info2.ApplicationType = (ApplicationType)Conversions.ToInteger(Enum.Parse(typeof(ApplicationType), packageType));
                                }
                                catch (Exception exception1)
                                {
                                    ProjectData.SetProjectError(exception1);
                                    Exception exception = exception1;
                                    ProjectData.ClearProjectError();
                                }
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "CFBundleShortVersionString" }, null, null, null)))
                            {
                                object objectValue = RuntimeHelpers.GetObjectValue(NewLateBinding.LateIndexGet(current.Value, new object[] { "CFBundleShortVersionString" }, null));
                                // The short version string is taken only when it really is a
                                // string, so a non-string value leaves Version empty and lets the
                                // CFBundleVersion fallback below apply.
                                if ((objectValue != null) && (objectValue.GetType() == typeof(string)))
                                {
                                    info2.Version = Conversions.ToString(objectValue);
                                }
                            }
                            if (((info2.Version == null) || (info2.Version.Length == 0)) && Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "CFBundleVersion" }, null, null, null)))
                            {
                                // Concatenating with "" turns a non-string value into text. For
                                // example, a numeric CFBundleVersion of 42 becomes "42".
                                info2.Version = Conversions.ToString(Operators.ConcatenateObject(NewLateBinding.LateIndexGet(current.Value, new object[] { "CFBundleVersion" }, null), ""));
                            }
                            // The executable name is tried first, and the display name is used
                            // only if the name is still null or empty afterwards.
                            if (((info2.Name == null) || (info2.Name.Length == 0)) && Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "CFBundleExecutable" }, null, null, null)))
                            {
                                info2.Name = Conversions.ToString(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "CFBundleExecutable" }, null, null, null));
                            }
                            if (((info2.Name == null) || (info2.Name.Length == 0)) && Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "CFBundleDisplayName" }, null, null, null)))
                            {
                                info2.Name = Conversions.ToString(NewLateBinding.LateIndexGet(current.Value, new object[] { "CFBundleDisplayName" }, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "MinimumOSVersion" }, null, null, null)))
                            {
                                info2.MinimumOSVersion = Conversions.ToString(NewLateBinding.LateIndexGet(current.Value, new object[] { "MinimumOSVersion" }, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "ItemId" }, null, null, null)))
                            {
                                info2.ItemId = Conversions.ToString(NewLateBinding.LateIndexGet(current.Value, new object[] { "ItemId" }, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "StaticDiskUsage" }, null, null, null)))
                            {
                                // StaticDiskUsage is stored in AppDocomentDiskUsage and
                                // DynamicDiskUsage in AppDiskUsage. UpdateDiskUsages uses the same
                                // mapping, so the two methods must change together.
                                info2.AppDocomentDiskUsage = Conversions.ToLong(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "StaticDiskUsage" }, null, null, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "DynamicDiskUsage" }, null, null, null)))
                            {
                                info2.AppDiskUsage = Conversions.ToLong(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "DynamicDiskUsage" }, null, null, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "UIFileSharingEnabled" }, null, null, null)))
                            {
                                object fileSharingValue = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "UIFileSharingEnabled" }, null, null, null));
                                // The flag may arrive as text or as a boolean. Text counts as
                                // enabled only when it equals "YES" in any case, and any other
                                // type leaves the field unchanged.
                                if (fileSharingValue is string)
                                {
                                    info2.UIFileSharingEnabled = string.Compare(Conversions.ToString(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "UIFileSharingEnabled" }, null, null, null)), "YES", true) == 0;
                                }
                                else if (fileSharingValue is bool)
                                {
                                    info2.UIFileSharingEnabled = Conversions.ToBoolean(fileSharingValue);
                                }
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "Path" }, null, null, null)))
                            {
                                info2.ApplicationPath = Conversions.ToString(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "Path" }, null, null, null));
                            }
                            if (Conversions.ToBoolean(NewLateBinding.LateGet(current.Value, null, "ContainsKey", new object[] { "UIDeviceFamily" }, null, null, null)))
                            {
                                object deviceFamilyValue = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(current.Value, null, "get_Item", new object[] { "UIDeviceFamily" }, null, null, null));
                                // For a string array, a length of 2 means iPhoneAndiPad. A single
                                // element equal to 2 means iPad, and anything else means iPhone.
                                // The comparison is a Visual Basic object comparison, so a string
                                // element "2" matches 2. For example, {"2"} gives iPad and {"1"}
                                // gives iPhone.
                                if (deviceFamilyValue.GetType() == typeof(string[]))
                                {
                                    if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(deviceFamilyValue, null, "get_Length", new object[0], null, null, null), 2, false))
                                    {
                                        info2.UIDeviceFamily = UIDeviceFamily.iPhoneAndiPad;
                                    }
                                    else if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(deviceFamilyValue, null, "get_Length", new object[0], null, null, null), 1, false)
                                        && Operators.ConditionalCompareObjectEqual(NewLateBinding.LateIndexGet(deviceFamilyValue, new object[] { 0 }, null), 2, false))
                                    {
                                        info2.UIDeviceFamily = UIDeviceFamily.iPad;
                                    }
                                    else
                                    {
                                        info2.UIDeviceFamily = UIDeviceFamily.iPhone;
                                    }
                                }
                                else if (deviceFamilyValue.GetType() == typeof(int))
                                {
                                    // An integer value is cast straight to the enum with no range
                                    // check.
                                    info2.UIDeviceFamily = (UIDeviceFamily)Conversions.ToInteger(deviceFamilyValue);
                                }
                            }
                            info2 = null;
                            // The record is stored under its identifier string, so two keys that
                            // convert to the same string leave only the later record.
                            dictionary[info.Identifier] = info;
                            // Pumping Windows messages for each entry keeps the UI responsive
                            // during long lists. It also means UI event handlers can run in the
                            // middle of this loop.
                            Application.DoEvents();
                        }
                    }
                }
            }
            catch (Exception exception2)
            {
                ProjectData.SetProjectError(exception2);
                Exception exception3 = exception2;
                ProjectData.ClearProjectError();
            }
            return dictionary;
        }

        /// <summary>
        /// Copies fresh disk-usage numbers onto records produced earlier by ConvertToPackageInfos.
        /// It mutates those objects in place rather than building new ones.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateDiskUsages(Dictionary<object, object> dict, Dictionary<string, FileSharingPackageInfo> dictInfo)
        {
            // If either dictionary is null, nothing happens. Entries whose identifier is not
            // already in dictInfo are ignored, so this never adds records.
            if (dict != null)
            {
                if (dictInfo == null)
                {
                    return;
                }
                try
                {
                    Dictionary<object, object>.Enumerator enumerator;
                    using (enumerator = dict.GetEnumerator())
                    {
                        FileSharingPackageInfo info;
                        while (enumerator.MoveNext())
                        {
                            KeyValuePair<object, object> current = enumerator.Current;
                            // The lookup converts the key to a string, which matches the string
                            // keys ConvertToPackageInfos wrote.
                            if (!ReferenceEquals(current.Key, null) && dictInfo.ContainsKey(current.Key.ToString()))
                            {
                                info = dictInfo[Conversions.ToString(current.Key)];
                                FileSharingPackageInfo info2 = info;
                                // Each field is read by indexing dict again with the current key,
                                // which returns the same value as current.Value. A field absent
                                // from the entry keeps its previous number.
                                if (Conversions.ToBoolean(NewLateBinding.LateGet(dict[RuntimeHelpers.GetObjectValue(current.Key)], null, "ContainsKey", new object[] { "StaticDiskUsage" }, null, null, null)))
                                {
                                    info2.AppDocomentDiskUsage = Conversions.ToLong(NewLateBinding.LateGet(dict[RuntimeHelpers.GetObjectValue(current.Key)], null, "get_Item", new object[] { "StaticDiskUsage" }, null, null, null));
                                }
                                if (Conversions.ToBoolean(NewLateBinding.LateGet(dict[RuntimeHelpers.GetObjectValue(current.Key)], null, "ContainsKey", new object[] { "DynamicDiskUsage" }, null, null, null)))
                                {
                                    info2.AppDiskUsage = Conversions.ToLong(NewLateBinding.LateGet(dict[RuntimeHelpers.GetObjectValue(current.Key)], null, "get_Item", new object[] { "DynamicDiskUsage" }, null, null, null));
                                }
                                info = null;
                            }
                        }
                    }
                }
                catch (Exception exception1)
                {
                    ProjectData.SetProjectError(exception1);
                    Exception exception = exception1;
                    ProjectData.ClearProjectError();
                }
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void UpdateFileSharingPackageInfo(FileSharingPackageInfo info)
        {
            // Records already marked as having metadata, and non-user applications, return
            // immediately. The flag is therefore what keeps the device from being queried again
            // for the same record.
            if (GetHasItunesMetadata(info))
            {
                return;
            }
            if (info.ApplicationType != ApplicationType.User)
            {
                return;
            }
            // The connection is opened through the application's file-sharing container using the
            // Internal type. A zero handle skips all file work, but the record is still marked at
            // the end.
            IntPtr afc = GetAfcByFileSharing(info.Identifier, HouseArrestType.Internal);
            if (afc != IntPtr.Zero)
            {
                string metadataPath = ResourceStrings.StringLookup.p18xvyBBA(314796);
                if (Exists(afc, metadataPath))
                {
                    // The metadata file is copied to a local temporary path and parsed there as an
                    // XML property list, not read directly from the device.
                    string tempPath = Folder.GetTempFilePath();
                    if (DownFromPhone(afc, metadataPath, tempPath))
                    {
                        // The cast requires the parsed root to be a dictionary. A null result
                        // returns before the flag is set, so a later call will try this record
                        // again.
                        Dictionary<object, object> metadata = (Dictionary<object, object>)CoreFoundation.ManagedPropertyListFromXMLData(tempPath);
                        if (metadata == null)
                        {
                            return;
                        }
                        // The item identifier is written straight onto the record when the first
                        // key is present. Otherwise SetPackageItemId is used with the value of the
                        // alternative key.
                        if (metadata.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(314842)))
                        {
                            info.ItemId = Conversions.ToString(metadata[ResourceStrings.StringLookup.p18xvyBBA(314858)]);
                        }
                        else if (metadata.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(314874)))
                        {
                            SetPackageItemId(info, Conversions.ToString(metadata[ResourceStrings.StringLookup.p18xvyBBA(314890)]));
                        }
                        // The account identifier is taken from the top level when present.
                        // Otherwise it is searched for two levels down in nested dictionaries, and
                        // only when both levels exist.
                        if (metadata.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(314906)))
                        {
                            SetPackageAppleId(info, Conversions.ToString(metadata[ResourceStrings.StringLookup.p18xvyBBA(314924)]));
                        }
                        else if (metadata.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(314942)))
                        {
                            Dictionary<object, object> nestedEntry = (Dictionary<object, object>)metadata[ResourceStrings.StringLookup.p18xvyBBA(315014)];
                            if ((nestedEntry != null) && nestedEntry.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(315086)))
                            {
                                Dictionary<object, object> innerEntry = (Dictionary<object, object>)nestedEntry[ResourceStrings.StringLookup.p18xvyBBA(315112)];
                                if (innerEntry.ContainsKey(ResourceStrings.StringLookup.p18xvyBBA(315138)))
                                {
                                    SetPackageAppleId(info, Conversions.ToString(innerEntry[ResourceStrings.StringLookup.p18xvyBBA(315156)]));
                                }
                            }
                        }
                    }
                    // The temporary file is deleted whether or not the download succeeded, and any
                    // error during deletion is ignored.
                    try
                    {
                        DeleteLocalFile(tempPath);
                    }
                    catch (Exception exception1)
                    {
                        ProjectData.SetProjectError(exception1);
                        Exception exception = exception1;
                        ProjectData.ClearProjectError();
                    }
                }
            }
            // The record is marked even when the connection, the file or the download was
            // unavailable, so those cases are not retried on later calls.
            SetHasItunesMetadata(info, true);
        }
    }
}
