' Shared wrappers that take every argument as Object, cast it with DirectCast to the exact type
' the target expects, and forward the call to a framework API, a library routine, or an instance
' method of the form. None of them keeps state, so they can be called in any order, and each
' behaves like the call it forwards. A value of the wrong runtime type fails at the cast with
' InvalidCastException, while Nothing passes the cast and is only rejected, if at all, by the code
' that uses it.
Imports System.Runtime.CompilerServices

Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

    ''' <summary>
    ''' NoInlining keeps each wrapper as its own frame on the call stack, so an exception raised
    ''' through it shows this method rather than being folded into the caller.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetCarrierVersion(ByVal sCarrierFileName As Object, ByVal sVersion As Object)
        IniSetting.SetCarrierVersion(DirectCast(sCarrierFileName, String), DirectCast(sVersion, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetKeyChar(ByVal e As Object) As Char
        ' Callers get the keystroke without referencing KeyPressEventArgs; event arguments of any
        ' other type fail the cast.
        Return DirectCast(e, System.Windows.Forms.KeyPressEventArgs).KeyChar
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetKeyHandled(ByVal e As Object, ByVal bHandled As Boolean)
        ' Setting Handled to True stops the control from processing the keystroke further, which
        ' is how a KeyPress handler suppresses a character; False lets it through.
        DirectCast(e, System.Windows.Forms.KeyPressEventArgs).Handled = bHandled
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CloseForm(ByVal frm As Object)
        ' Form.Close raises FormClosing first, so a handler there can still cancel the close.
        DirectCast(frm, System.Windows.Forms.Form).Close()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPreviewTextFont(ByVal preview As Object, ByVal sFont As Object)
        DirectCast(preview, CarrierPreview).TextFont = DirectCast(sFont, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTempFolder() As Object
        Return Global.Welmero.CoreFoundation.Folder.TempFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmccDefaultCarrier() As Object
        Return My.Resources.ipcc_iPhone_CMCC_Default
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteToStream(ByVal stream As Object, ByVal buffer As Object, ByVal offset As Integer, ByVal count As Integer)
        ' FileStream.Write copies count bytes starting at offset in the buffer; offset plus count
        ' must not exceed the buffer length, or it throws ArgumentException.
        DirectCast(stream, System.IO.FileStream).Write(DirectCast(buffer, Byte()), offset, count)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub FlushStream(ByVal stream As Object)
        ' Flush pushes bytes still held in the stream's buffer out to the file.
        DirectCast(stream, System.IO.FileStream).Flush()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallReplaceCarrierFile(ByVal frm As Object, ByVal sSource As Object, ByVal sTarget As Object) As Boolean
        ' The form argument must be a frmMotifyCarrier instance because ReplaceCarrierFile is an
        ' instance method.
        Return DirectCast(frm, frmMotifyCarrier).ReplaceCarrierFile(DirectCast(sSource, String), DirectCast(sTarget, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormDevice(ByVal frm As Object) As Object
        ' The cast targets the base class, so any form derived from frmDeviceBase is accepted.
        Return DirectCast(frm, frmDeviceBase).Device
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetWorkResult(ByVal e As Object, ByVal result As Object)
        ' A value set here during DoWork is what the RunWorkerCompleted handler later reads as its
        ' Result.
        DirectCast(e, System.ComponentModel.DoWorkEventArgs).Result = result
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWorkArgument(ByVal e As Object) As Object
        ' Argument holds the value that was passed to RunWorkerAsync when the background work
        ' started.
        Return DirectCast(e, System.ComponentModel.DoWorkEventArgs).Argument
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FolderExists(ByVal sPath As Object) As Boolean
        Return System.IO.Directory.Exists(DirectCast(sPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetUnicomPayloadCarrier() As Object
        Return My.Resources.ipcc_iPhone_Unicom_Payload
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CallBuildCarrier(ByVal frm As Object, ByVal strTSPath As Object, ByVal strTSFolder As Object, ByVal strPic As Object, ByVal strFSOPicPath As Object, ByVal strTutSettingPath As Object) As Boolean
        Return DirectCast(frm, frmMotifyCarrier).BuildCarrier(DirectCast(strTSPath, String), DirectCast(strTSFolder, String), DirectCast(strPic, String), DirectCast(strFSOPicPath, String), DirectCast(strTutSettingPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetProjectError(ByVal ex As Object)
        ' SetProjectError records the exception so the Visual Basic Err object reports it, as a
        ' Catch block normally does.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(ex, System.Exception))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub LogException(ByVal sMessage As Object)
        Global.Welmero.CoreFoundation.Common.LogException(DirectCast(sMessage, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ReadPlist(ByVal sPath As Object) As Object
        Return Global.Welmero.Device.CoreFoundation.ReadPlist_managed(DirectCast(sPath, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function PackFiles(ByVal sSource As Object, ByVal sTarget As Object) As Boolean
        Return Global.Welmero.CoreFoundation.Utility.PackFiles(DirectCast(sSource, String), DirectCast(sTarget, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function UnzipFile(ByVal sSource As Object, ByVal sTarget As Object) As Integer
        Return Global.Welmero.CoreFoundation.Utility.unzip(DirectCast(sSource, String), DirectCast(sTarget, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub DeleteFile(ByVal sPath As Object)
        ' File.Delete does not throw when the file is already absent, but it does throw if the
        ' file is in use or read-only.
        System.IO.File.Delete(DirectCast(sPath, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyFile(ByVal sSource As Object, ByVal sTarget As Object, ByVal bOverwrite As Boolean)
        ' With bOverwrite False, File.Copy throws IOException if the target file already exists.
        System.IO.File.Copy(DirectCast(sSource, String), DirectCast(sTarget, String), bOverwrite)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function WritePlist(ByVal plist As Object, ByVal sPath As Object) As Boolean
        ' The plist is forwarded uncast, so its type is checked only by WritePlist itself.
        Return Global.Welmero.Device.CoreFoundation.WritePlist(plist, DirectCast(sPath, String))
    End Function

End Class
End Namespace
