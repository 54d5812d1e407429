/*
 * Declares native entry points in iTunesMobileDevice.dll, Ws2_32.dll and AirTrafficHost.dll, and
 * wraps a few of them in managed helpers that take and return .NET strings and objects. Handles
 * flow from one call into the next: a device pointer goes to the connect, session, service and
 * value calls; a started service yields an integer socket for the Socket* methods,
 * AfcConnectionOpen and the DPostNotification family; an AFC connection then opens directories,
 * files and info handles. The helpers at the end turn string arguments into CoreFoundation strings
 * through Welmero.Device.CoreFoundation, make one native call, and release those temporary
 * references before returning.
 */
namespace DeviceInterop {
	/// <summary>
	/// Holds only static members and no fields, so it keeps no state between calls; each native
	/// handle it passes around is owned by the caller and must be handed back in explicitly.
	/// </summary>
	internal class MobileDeviceInterop {
		/// <summary>
		/// Passes callback to the native library as a function pointer and writes a subscription
		/// handle into notification, which DeviceNotificationUnsubscribe later takes. The delegate
		/// instance must stay referenced from managed code for the whole subscription, because the
		/// marshaled pointer alone does not keep the delegate from being garbage collected. context
		/// is passed as a 32-bit value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceNotificationSubscribe", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceNotificationSubscribe(Contexts.RefCallbackHandler callback, uint unused0, uint unused1, uint context, ref nint notification);

		/// <summary>
		/// Takes the handle that DeviceNotificationSubscribe wrote into its notification argument.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceNotificationUnsubscribe", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceNotificationUnsubscribe(nint notification);

		/// <summary>
		/// Registers four callbacks at once, in the order DFU connect, recovery connect, DFU
		/// disconnect, recovery disconnect, using two delegate types. Swapping two arguments of the
		/// same type still compiles but attaches the handlers to the wrong events. As with
		/// DeviceNotificationSubscribe, each delegate must stay referenced while it is registered.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRestoreRegisterForDeviceNotifications", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RestoreRegisterForDeviceNotifications(Callbacks.BlockCallback dfuConnect, App.Interop.ProcessCallback recoveryConnect, Callbacks.BlockCallback dfuDisconnect, App.Interop.ProcessCallback recoveryDisconnect, uint unused, ref nint context);

		/// <summary>
		/// The pairing calls, like most declarations here, return an int status; the helpers below
		/// treat 0 as success and any other value as failure.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceIsPaired", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceIsPaired(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDevicePair", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DevicePair(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceUnpair", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceUnpair(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceValidatePairing", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceValidatePairing(nint device);

		/// <summary>
		/// DeviceRetain and DeviceRelease adjust the native reference count on a device pointer, so
		/// each retain taken by a caller should be balanced by exactly one release.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceRelease", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceRelease(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMSInitialize", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int MobileSInitialize();

		/// <summary>
		/// DeviceConnect pairs with DeviceDisconnect, and DeviceStartSession pairs with
		/// DeviceStopSession; the service, value and application calls all take the same device
		/// pointer.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceConnect", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceConnect(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceDisconnect", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceDisconnect(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceRetain", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern void DeviceRetain(nint device);

		/// <summary>
		/// Writes an integer handle into handle. That integer is what the Socket* methods,
		/// AfcConnectionOpen and the DPostNotification family expect.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceStartService", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceStartService(nint device, nint serviceName, ref int handle, nint unknown);

		/// <summary>
		/// Writes a service connection pointer instead of an integer. ServiceConnectionGetSocket
		/// and ServiceConnectionGetSecureIOContext then read from that pointer.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceSecureStartService", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceSecureStartService(nint device, nint serviceName, nint options, ref nint serviceConnection);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionGetSocket", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionGetSocket(nint serviceConnection);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionGetSecureIOContext", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionGetSecureIOContext(nint serviceConnection);

		/// <summary>
		/// ServiceConnectionSend and ServiceConnectionSendRaw bind the same export with different
		/// parameter shapes. The ref uint form passes the address of one managed uint, so a length
		/// above 4 would reach past that single value; the Raw form takes any unmanaged buffer
		/// pointer. The two Receive declarations below are split the same way.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionSend", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionSend(int serviceConnection, ref uint data, int length);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionSend", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionSendRaw(int serviceConnection, nint buffer, int length);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionReceive", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionReceive(int serviceConnection, ref uint data, int length);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDServiceConnectionReceive", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int ServiceConnectionReceiveRaw(int serviceConnection, nint buffer, int length);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCConnectionSetSecureContext", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcConnectionSetSecureContext(nint connection, nint secureContext);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceStartSession", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceStartSession(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceStopSession", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceStopSession(nint device);

		/// <summary>
		/// The int returned here is the kind of value RestoreModeDeviceCreate takes as its
		/// connectionId.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceGetConnectionID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceGetConnectionId(nint device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRestoreModeDeviceCreate", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RestoreModeDeviceCreate(uint unknown0, int connectionId, uint unknown1);

		/// <summary>
		/// The transfer call takes a pointer connection, while install and uninstall take an int
		/// one. callback and context are plain pointers rather than delegates, so any progress
		/// function has to be marshaled to a pointer by the caller.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceTransferApplication", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceTransferApplication(nint connection, nint path, nint options, nint callback, nint context);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceInstallApplication", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceInstallApplication(int connection, nint path, nint options, nint callback, nint context);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceUninstallApplication", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceUninstallApplication(int connection, nint bundleId, nint options, nint callback, nint context);

		/// <summary>
		/// Writes the lookup result into result rather than returning it; the int return is the
		/// status.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceLookupApplications", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceLookupApplications(nint device, nint options, ref nint result);

		/// <summary>
		/// Returns the identifier pointer directly instead of a status code.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceCopyDeviceIdentifier", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint DeviceCopyDeviceIdentifier(nint device);

		/// <summary>
		/// These three notification calls work on the integer socket from a started service, not on
		/// a device pointer.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDPostNotification", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DPostNotification(int socket, nint notification, uint userInfo);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDObserveNotification", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DObserveNotification(int socket, nint notification);

		/// <summary>
		/// callback is marshaled as a function pointer, so the delegate must stay referenced for as
		/// long as listening continues.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDListenForNotifications", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DListenForNotifications(int socket, Callbacks.TwoPointerCallback callback, nint context);

		/// <summary>
		/// Reached through CopyDeviceValue below, which builds and releases the domain and key
		/// strings and converts the returned value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceCopyValue", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint DeviceCopyValue(nint device, nint domain, nint key);

		/// <summary>
		/// Reached through TrySetDeviceValue below.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceSetValue", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceSetValue(nint device, nint domain, nint key, nint value);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceEnterRecovery", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceEnterRecovery(nint device);

		/// <summary>
		/// Private, and used only by ScheduleWakeupOperation, which supplies the token and
		/// serialized info data.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceWakeupOperationCreateWithToken", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		private static extern nint DeviceWakeupOperationCreateWithToken(nint allocator, nint token, nint info);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceWakeupOperationSchedule", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceWakeupOperationSchedule(nint operation, nint runLoop, nint mode);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDeviceGetInterfaceType", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DeviceGetInterfaceType(nint device);

		/// <summary>
		/// Opens a file-service connection over an integer socket and writes the connection pointer
		/// that each Afc* call below takes as its first argument; AfcConnectionClose ends it.
		/// ioTimeout is passed through unchanged.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCConnectionOpen", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcConnectionOpen(int socket, uint ioTimeout, ref nint connection);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCConnectionClose", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcConnectionClose(nint connection);

		/// <summary>
		/// AfcDeviceInfoOpen and AfcFileInfoOpen each write an info handle that AfcKeyValueRead
		/// reads and AfcKeyValueClose closes.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCDeviceInfoOpen", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcDeviceInfoOpen(nint connection, ref nint info);

		/// <summary>
		/// Writes a directory handle used by AfcDirectoryRead, including through
		/// ReadDirectoryEntryName, and released by AfcDirectoryClose.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCDirectoryOpen", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcDirectoryOpen(nint connection, nint path, ref nint directory);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCDirectoryClose", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcDirectoryClose(nint connection, nint directory);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCDirectoryCreate", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcDirectoryCreate(nint connection, nint path);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCDirectoryRead", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcDirectoryRead(nint connection, nint directory, ref nint entry);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCRemovePath", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcRemovePath(nint connection, nint path);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCRenamePath", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcRenamePath(nint connection, nint oldPath, nint newPath);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileInfoOpen", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileInfoOpen(nint connection, nint path, ref nint info);

		/// <summary>
		/// Writes a 64-bit file handle that every AfcFileRef* call and AfcFlushData take; mode and
		/// unknown are passed through as given.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefOpen", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefOpen(nint connection, nint path, int mode, int unknown, ref long handle);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefClose", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefClose(nint connection, long handle);

		/// <summary>
		/// buffer is marshaled as a pointer to the array's first byte. length is passed by
		/// reference, so the native side can write a byte count back into it.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefRead", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefRead(nint connection, long handle, byte[] buffer, ref uint length);

		/// <summary>
		/// length should not exceed buffer.Length, because the native side sees only the array
		/// pointer and not its managed size.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefWrite", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefWrite(nint connection, long handle, byte[] buffer, uint length);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefLock", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefLock(nint connection, long handle);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefUnlock", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefUnlock(nint connection, long handle);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefTell", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefTell(nint connection, long handle, ref long position);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFlushData", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFlushData(nint connection, long handle);

		/// <summary>
		/// The seek offset is 64-bit, but AfcFileRefSetFileSize takes a uint size, so sizes set
		/// through that declaration range from 0 to 4294967295.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefSeek", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefSeek(nint connection, long handle, long offset, uint origin);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCFileRefSetFileSize", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcFileRefSetFileSize(nint connection, long handle, uint size);

		/// <summary>
		/// Both buffer and length are written by reference, so they come back set by the native
		/// call.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCGetFileInfo", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcGetFileInfo(nint connection, nint path, ref nint buffer, ref uint length);

		/// <summary>
		/// Writes the next key and value pointers from an info handle opened by AfcDeviceInfoOpen
		/// or AfcFileInfoOpen.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCKeyValueRead", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcKeyValueRead(nint info, ref nint key, ref nint value);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AFCKeyValueClose", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int AfcKeyValueClose(nint info);

		/// <summary>
		/// The recovery-mode calls take the device as a byte array, marshaled as a pointer to its
		/// first element, unlike the nint device pointers above. Exports are looked up by the exact
		/// EntryPoint text, so that text must be kept character for character.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceCopyAuthlnstallPreflightOptions", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint RecoveryModeDeviceCopyAuthInstallPreflightOptions(byte[] device, nint unknown, nint options);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceCopyIMEI", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint RecoveryModeDeviceCopyImei(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceCopySerialNumber", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint RecoveryModeDeviceCopySerialNumber(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceGetLocationID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceGetLocationId(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceGetProductID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceGetProductId(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceGetProductType", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceGetProductType(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceGetProgress", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceGetProgress(byte[] device, nint progress, nint total);

		/// <summary>
		/// Takes no arguments, as does RecoveryModeGetSoftwareBuildVersion below.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceGetTypeID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceGetTypeId();

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceReboot", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceReboot(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeDeviceSetAutoBoot", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeDeviceSetAutoBoot(byte[] device, byte autoBoot);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMRecoveryModeGetSoftwareBuildVersion", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int RecoveryModeGetSoftwareBuildVersion();

		/// <summary>
		/// The DFU-mode calls mirror the recovery-mode group above, also taking the device as a
		/// byte array.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceCopyAuthlnstallPreflightOptions", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint DfuModeDeviceCopyAuthInstallPreflightOptions(byte[] device, nint unknown, nint options);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceGetLocationID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DfuModeDeviceGetLocationId(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceGetProductID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DfuModeDeviceGetProductId(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceGetProductType", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DfuModeDeviceGetProductType(byte[] device);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceGetProgress", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DfuModeDeviceGetProgress(byte[] device, nint progress, nint total);

		[System.Runtime.InteropServices.DllImport("iTunesMobileDevice.dll", EntryPoint = "AMDFUModeDeviceGetTypeID", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int DfuModeDeviceGetTypeId();

		/// <summary>
		/// Plain Winsock calls on the integer sockets handed out by the service calls above.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "closesocket", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int SocketClose(int socket);

		/// <summary>
		/// The ref uint form sends the four bytes of one uint as they sit in memory. On a
		/// little-endian host HostToNetworkLong(1) gives 0x01000000, so those bytes go out as 00 00
		/// 00 01. The Raw form takes any unmanaged buffer. send can return fewer bytes than length,
		/// or -1 on error.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "send", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int SocketSend(int socket, ref uint buffer, int length, int flags);

		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "send", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int SocketSendRaw(int socket, nint buffer, int length, int flags);

		/// <summary>
		/// recv returns 0 when the peer has closed the connection and can return fewer bytes than
		/// length, so reading a fixed-size value may take more than one call.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "recv", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int SocketReceive(int socket, ref uint buffer, int length, int flags);

		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "recv", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int SocketReceiveRaw(int socket, nint buffer, int length, int flags);

		/// <summary>
		/// HostToNetworkLong and NetworkToHostLong reverse the byte order on a little-endian host
		/// and leave the value unchanged on a big-endian one.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "htonl", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern uint HostToNetworkLong(uint value);

		[System.Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint = "ntohl", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern uint NetworkToHostLong(uint value);

		/// <summary>
		/// Private, and used only by CreateHostConnection, which fixes the last argument at 0.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionCreateWithLibrary", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		private static extern nint HostConnectionCreateWithLibrary(nint library, nint deviceId, int unknown);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionCreateWithLibrary", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint HostConnectionCreateWithLibraryRaw(nint library);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendPowerAssertion", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionSendPowerAssertion(nint connection, nint enable);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendHostInfo", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionSendHostInfo(nint connection, nint hostInfo);

		/// <summary>
		/// Returns a message pointer that CfMessageGetName and CfMessageGetParam read.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionReadMessage", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint HostConnectionReadMessage(nint connection);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendSyncRequest", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionSendSyncRequest(nint connection, nint dataclasses, nint anchors, nint options);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendMetadataSyncFinished", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionSendMetadataSyncFinished(nint connection, nint syncTypes, nint anchors);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionGetGrappaSessionId", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionGetGrappaSessionId(nint connection);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionRetain", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern int HostConnectionRetain(nint connection);

		/// <summary>
		/// Private, like the asset-completed and file-progress exports below; each is reached
		/// through a wrapper at the end of the class that builds its string arguments.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendFileError", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		private static extern int HostConnectionSendFileError(nint connection, nint assetId, nint dataclass, int errorCode);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendAssetCompleted", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		private static extern int HostConnectionSendAssetCompleted(nint connection, nint assetId, nint dataclass, nint path);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATCFMessageGetName", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint CfMessageGetName(nint message);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATCFMessageGetParam", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint CfMessageGetParam(nint message, nint name);

		/// <summary>
		/// Each double progress value is split into two 32-bit halves, low half first;
		/// SendFileProgress below does the split.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionSendFileProgress", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		private static extern int HostConnectionSendFileProgress(nint connection, nint assetId, nint dataclass, int fileProgressLow, int fileProgressHigh, int totalProgressLow, int totalProgressHigh);

		/// <summary>
		/// HostConnectionRelease and HostConnectionInvalidate both take a connection pointer such
		/// as the one returned by CreateHostConnection.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionRelease", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint HostConnectionRelease(nint connection);

		[System.Runtime.InteropServices.DllImport("AirTrafficHost.dll", EntryPoint = "ATHostConnectionInvalidate", CallingConvention = System.Runtime.InteropServices.CallingConvention.Cdecl)]
		public static extern nint HostConnectionInvalidate(nint connection);

		/// <summary>
		/// Reads the next entry of an open directory and decodes it as a zero-terminated UTF-8
		/// name. A nonzero status, or a zero status with no entry pointer, sets name to null and
		/// returns the status unchanged, so callers must check name as well as the return value.
		/// Entry bytes 66 6F 6F 00 give three collected bytes, and name becomes "foo".
		/// </summary>
		public static int ReadDirectoryEntryName(nint connection, nint directory, ref string name) {
			// Starts at zero, so a call that writes no entry is caught by the check below.
			nint entry = System.IntPtr.Zero;
			int result = AfcDirectoryRead(connection, directory, ref entry);
			if (result != 0 || entry == System.IntPtr.Zero) {
				name = null;
				return result;
			}
			System.Collections.Generic.List<byte> bytes = new System.Collections.Generic.List<byte>();
			// Scans one byte at a time up to the first zero byte, reading each byte once for the
			// test and once for the list. The checked addition makes an offset past int.MaxValue
			// throw OverflowException instead of wrapping negative.
			for (int offset = 0; System.Runtime.InteropServices.Marshal.ReadByte(entry, offset) != 0; offset = checked(offset + 1)) {
				bytes.Add(System.Runtime.InteropServices.Marshal.ReadByte(entry, offset));
			}
			// An entry whose first byte is zero yields an empty string, not null.
			name = System.Text.Encoding.UTF8.GetString(bytes.ToArray());
			return result;
		}

		/// <summary>
		/// Converts domain and key to CoreFoundation strings, asks the device for the value, then
		/// releases both strings whether or not a value came back. A returned value is converted to
		/// a managed object and then released.
		/// </summary>
		public static object CopyDeviceValue(nint device, string domain, string key) {
			nint domainRef = Welmero.Device.CoreFoundation.StringToCFString(domain);
			nint keyRef = Welmero.Device.CoreFoundation.StringToCFString(key);
			nint value = DeviceCopyValue(device, domainRef, keyRef);
			// The release calls are guarded because StringToCFString may return a zero pointer,
			// and the null checks keep that pointer out of CFRelease.
			if (domainRef != System.IntPtr.Zero) {
				Welmero.Device.CoreFoundation.CFRelease(domainRef);
			}
			if (keyRef != System.IntPtr.Zero) {
				Welmero.Device.CoreFoundation.CFRelease(keyRef);
			}
			// A missing value comes back as string.Empty rather than null, so callers see the same
			// result as for a stored empty string.
			if (value == System.IntPtr.Zero) {
				return string.Empty;
			}
			// Conversion must happen before the CFRelease below, because the native value must not
			// be used after it is released.
			object result = Welmero.Device.CoreFoundation.ManagedTypeFromCFType(ref value);
			Welmero.Device.CoreFoundation.CFRelease(value);
			return result;
		}

		/// <summary>
		/// Converts domain, key and value to CoreFoundation objects, stores the value, and returns
		/// false for any nonzero status.
		/// </summary>
		public static bool TrySetDeviceValue(nint device, string domain, string key, object value) {
			bool success = true;
			nint domainRef = Welmero.Device.CoreFoundation.StringToCFString(domain);
			nint keyRef = Welmero.Device.CoreFoundation.StringToCFString(key);
			nint valueRef = Welmero.Device.CoreFoundation.CFTypeFromManagedType(value);
			// The status is recorded rather than returned early, so the three releases below run
			// on both success and failure.
			if (DeviceSetValue(device, domainRef, keyRef, valueRef) != 0) {
				success = false;
			}
			if (domainRef != System.IntPtr.Zero) {
				Welmero.Device.CoreFoundation.CFRelease(domainRef);
			}
			if (keyRef != System.IntPtr.Zero) {
				Welmero.Device.CoreFoundation.CFRelease(keyRef);
			}
			if (valueRef != System.IntPtr.Zero) {
				Welmero.Device.CoreFoundation.CFRelease(valueRef);
			}
			return success;
		}

		/// <summary>
		/// Converts token and info to CoreFoundation objects, serializes info to property-list
		/// data, and builds a wakeup operation from the token and that data. The operation is
		/// scheduled on the main run loop, so anything it does happens when that loop runs.
		/// </summary>
		public static int ScheduleWakeupOperation(string token, object info) {
			int result = 0;
			nint tokenRef = Welmero.Device.CoreFoundation.CFTypeFromManagedType(token);
			nint infoRef = Welmero.Device.CoreFoundation.CFTypeFromManagedType(info);
			nint error = System.IntPtr.Zero;
			// The format argument is the zero value of CFPropertyListFormat. The serialized data,
			// not infoRef, is what the operation receives.
			nint infoData = Welmero.Device.CoreFoundation.CreatePropertyListData(System.IntPtr.Zero, infoRef, default(Welmero.Device.CFPropertyListFormat), ref error);
			nint operation = DeviceWakeupOperationCreateWithToken(System.IntPtr.Zero, tokenRef, infoData);
			// When no operation is created, result stays 0, the same value a successful schedule
			// would likely return.
			if (operation != System.IntPtr.Zero) {
				// The run-loop mode string comes from ResourceStrings.StringLookup under the given
				// number.
				nint mode = Welmero.Device.CoreFoundation.MakeConstantCFString(ResourceStrings.StringLookup.GetString(328404));
				nint runLoop = Welmero.Device.CoreFoundation.GetMainRunLoop();
				result = DeviceWakeupOperationSchedule(operation, runLoop, mode);
			}
			// These releases run unconditionally, after any scheduling, because the operation is
			// built from these objects and they must live until it exists.
			Welmero.Device.CoreFoundation.CFRelease(infoData);
			Welmero.Device.CoreFoundation.CFRelease(infoRef);
			Welmero.Device.CoreFoundation.CFRelease(tokenRef);
			return result;
		}

		/// <summary>
		/// Builds CoreFoundation strings for library and deviceId, creates the host connection,
		/// then releases both strings. The connection pointer is returned unreleased, and a zero
		/// result is passed through unchanged.
		/// </summary>
		public static nint CreateHostConnection(string library, string deviceId) {
			nint libraryRef = Welmero.Device.CoreFoundation.StringToCFString(library);
			nint deviceIdRef = Welmero.Device.CoreFoundation.StringToCFString(deviceId);
			nint connection = HostConnectionCreateWithLibrary(libraryRef, deviceIdRef, 0);
			Welmero.Device.CoreFoundation.CFRelease(deviceIdRef);
			Welmero.Device.CoreFoundation.CFRelease(libraryRef);
			return connection;
		}

		/// <summary>
		/// Wraps the private file-error export: assetId and dataclass become CoreFoundation strings
		/// for the call and are released afterwards; errorCode and the returned status pass through
		/// unchanged.
		/// </summary>
		public static int SendFileErrorNotification(nint connection, string assetId, string dataclass, int errorCode) {
			nint assetIdRef = Welmero.Device.CoreFoundation.StringToCFString(assetId);
			nint dataclassRef = Welmero.Device.CoreFoundation.StringToCFString(dataclass);
			int result = HostConnectionSendFileError(connection, assetIdRef, dataclassRef, errorCode);
			Welmero.Device.CoreFoundation.CFRelease(assetIdRef);
			Welmero.Device.CoreFoundation.CFRelease(dataclassRef);
			return result;
		}

		/// <summary>
		/// Same pattern with three strings: assetId, dataclass and path are converted, sent, and
		/// released after the call returns.
		/// </summary>
		public static int SendAssetCompleted(nint connection, string assetId, string dataclass, string path) {
			nint assetIdRef = Welmero.Device.CoreFoundation.StringToCFString(assetId);
			nint dataclassRef = Welmero.Device.CoreFoundation.StringToCFString(dataclass);
			nint pathRef = Welmero.Device.CoreFoundation.StringToCFString(path);
			int result = HostConnectionSendAssetCompleted(connection, assetIdRef, dataclassRef, pathRef);
			Welmero.Device.CoreFoundation.CFRelease(assetIdRef);
			Welmero.Device.CoreFoundation.CFRelease(dataclassRef);
			Welmero.Device.CoreFoundation.CFRelease(pathRef);
			return result;
		}

		/// <summary>
		/// Sends two double progress values through an export declared with int parameters by
		/// splitting each double's eight bytes into two ints. The string arguments are converted
		/// and released the same way as in the wrappers above.
		/// </summary>
		public static int SendFileProgress(nint connection, string assetId, string dataclass, double fileProgress, double totalProgress) {
			nint assetIdRef = Welmero.Device.CoreFoundation.StringToCFString(assetId);
			nint dataclassRef = Welmero.Device.CoreFoundation.StringToCFString(dataclass);
			// BitConverter uses the host byte order. On a little-endian host, 0.5 has the bit
			// pattern 0x3FE0000000000000, so low becomes 0 and high becomes 0x3FE00000, which is
			// 1071644672.
			byte[] fileBytes = System.BitConverter.GetBytes(fileProgress);
			byte[] totalBytes = System.BitConverter.GetBytes(totalProgress);
			int fileLow = System.BitConverter.ToInt32(fileBytes, 0);
			int fileHigh = System.BitConverter.ToInt32(fileBytes, 4);
			int totalLow = System.BitConverter.ToInt32(totalBytes, 0);
			int totalHigh = System.BitConverter.ToInt32(totalBytes, 4);
			int result = HostConnectionSendFileProgress(connection, assetIdRef, dataclassRef, fileLow, fileHigh, totalLow, totalHigh);
			Welmero.Device.CoreFoundation.CFRelease(assetIdRef);
			Welmero.Device.CoreFoundation.CFRelease(dataclassRef);
			return result;
		}
	}
}
