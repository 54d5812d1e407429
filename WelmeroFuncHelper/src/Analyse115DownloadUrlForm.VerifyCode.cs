using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Net;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.Components.ToolClass;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
    public partial class Analyse115DownloadUrlForm : tbBaseGuiForm
    {

        /// <summary>
        /// Sorts a server-line label into a Download115Type name. The checks run in a fixed order
        /// and the first hit wins, so a label that starts with "A" and also contains "L" counts as
        /// Telecom, not Unicom. Any label that matches no rule gives Others.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetIPSTypeFromString(string strIPS)
        {
            string result = Download115Type.Others.ToString();
            if (strIPS.StartsWith("A"))
            {
                return Download115Type.Telecom.ToString();
            }
            if (strIPS.Contains("L"))
            {
                return Download115Type.Unicom.ToString();
            }
            // A label that contains "O" stops here as Others, even if it also contains "B" or "H".
            // Moving this check lower would change how such labels are sorted.
            if (strIPS.Contains("O"))
            {
                return result;
            }
            if (strIPS.Contains("B"))
            {
                return Download115Type.CNC.ToString();
            }
            if (strIPS.StartsWith("F"))
            {
                return Download115Type.Backup.ToString();
            }
            if (strIPS.Contains("H"))
            {
                return Download115Type.Homekong.ToString();
            }
            return result;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private string PostForText(string url, byte[] postData)
        {
            string result = string.Empty;
            byte[] array = this.PostGzipBytes(url, postData);
            if (array != null)
            {
                result = Encoding.UTF8.GetString(array);
            }
            return result;
        }


        /// <summary>
        /// Returns the decompressed reply body, or null if any step throws. Every exception is
        /// swallowed, so callers must treat null as "request failed" and cannot tell a timeout from
        /// a bad reply.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private byte[] PostGzipBytes(string url, byte[] postData)
        {
            byte[] aa = null;
            try
            {
                HttpWebRequest httpWebRequest = null;
                HttpWebResponse httpWebResponse = null;
                Stream stream = null;
                Stream sz = null;
                httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
                httpWebRequest.Accept = "application/json, text/javascript, */*";
                httpWebRequest.Referer = "http://yun.115.com/";
                httpWebRequest.Headers.Add("accept-language", "zh-cn,en-us;q=0.7,ja;q=0.3");
                httpWebRequest.ContentType = "application/x-www-form-urlencoded;";
                // The reply is always read through GZipStream, so the request asks for gzip. A
                // server that sends plain bytes makes the read throw, and the method returns null.
                httpWebRequest.Headers.Add("accept-encoding", "gzip");
                httpWebRequest.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; .NET4.0C; .NET4.0E)";
                httpWebRequest.KeepAlive = true;
                httpWebRequest.Timeout = 20000;
                httpWebRequest.Method = "POST";
                httpWebRequest.Headers.Add("x-requested-with", "XMLHttpRequest");
                httpWebRequest.Headers.Add("connection", "Keep-Alive");
                // With null postData the POST goes out with no body and no Content-Length.
                if (postData != null)
                {
                    httpWebRequest.ContentLength = postData.Length;
                    stream = httpWebRequest.GetRequestStream();
                    stream.Write(postData, 0, postData.Length);
                    stream.Close();
                }
                httpWebResponse = (HttpWebResponse)httpWebRequest.GetResponse();
                sz = httpWebResponse.GetResponseStream();
                GZipStream gZipStream = new GZipStream(sz, CompressionMode.Decompress);
                List<byte> data = new List<byte>();
                int count;
                do
                {
                    // Each read gets a fresh buffer of 5012 bytes. Only the first count bytes are
                    // copied, so a short final read adds no stale bytes.
                    byte[] array = new byte[5012];
                    count = gZipStream.Read(array, 0, array.Length);
                    for (int j = 0; j <= count - 1; j++)
                    {
                        data.Add(array[j]);
                    }
                    // Pumps UI messages between reads so the form keeps painting during a download
                    // that can take up to the 20000 ms timeout.
                    Application.DoEvents();
                }
                while (count > 0);
                // The array is taken before the stream and response are closed. An exception after
                // this line still returns the data already read.
                aa = data.ToArray();
                data.Clear();
                ((IDisposable)sz).Dispose();
                httpWebResponse.Close();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            return aa;
        }

        /// <summary>
        /// Returns true only when the user has entered a code. When verifyRandomCode is empty, no code
        /// is needed, and this returns false after logging success. Callers therefore have to check
        /// verifyRandomCode themselves and not rely on the return value alone.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool WaitForVerifyCode()
        {
            bool result = false;
            this.ApplyView(Analyse115DownloadUrlForm.View.VerifyGetCode);
            if (Strings.Len(this.verifyRandomCode) == 0)
            {
                Common.Log("Analyse115DownloadUrlForm, verify ok.");
                return result;
            }
            if (this.picCheckCode.Image == null)
            {
                Welmero.CoreFoundation.Common.Log("Not have reg code, verify error.");
                return result;
            }
            this.ApplyView(Analyse115DownloadUrlForm.View.VerifyHaveCode);
            // Polls every 0.2 s until a code is entered, a retry is requested, or the form is
            // aborted. The flags must be set from the UI thread's handlers, which this loop lets
            // run while it waits.
            while (!this.codeEntered)
            {
                if (this.IsRetryRequested)
                {
                    break;
                }
                if (this.isAborted)
                {
                    break;
                }
                Utility.WaitSeconds(0.2);
            }
            // A retry or abort leaves codeEntered false, so the result stays false.
            if (this.codeEntered)
            {
                result = true;
            }
            return result;
        }


        /// <summary>
        /// Finds the code image by element id when imgID is given, otherwise by src/alt match. It
        /// reads the image back from the clipboard through late-bound DOM calls. It returns null if
        /// the image is not found or anything throws.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Image GetRegCodePic(ref WebBrowser webBrowser, string imgID, string imgSrc, string imgAlt)
        {
            Image result = null;
            object imgElement = null;
            try
            {
                object domDocument = RuntimeHelpers.GetObjectValue(webBrowser.Document.DomDocument);
                object controlRange = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(NewLateBinding.LateGet(domDocument, null, "createElement", new object[0], null, null, null), null, "className", new object[0], null, null, null));
                if (Strings.Len(imgID) != 0)
                {
                    imgElement = RuntimeHelpers.GetObjectValue(webBrowser.Document.All[imgID].DomElement);
                }
                else
                {
                    int picIndex = GetPicIndex(ref webBrowser, ref imgSrc, ref imgAlt);
                    if (picIndex == -1)
                    {
                        return null;
                    }
                    imgElement = RuntimeHelpers.GetObjectValue(webBrowser.Document.Images[picIndex].DomElement);
                }
                object[] setAttributeArgs = new object[]
                {
                    RuntimeHelpers.GetObjectValue(imgElement)
                };
                bool[] copyBack = new bool[]
                {
                    true
                };
                NewLateBinding.LateCall(controlRange, null, "setAttribute", setAttributeArgs, null, null, copyBack, true);
                // The late-bound call may write the argument back, so imgElement is refreshed from
                // the array.
                if (copyBack[0])
                {
                    imgElement = RuntimeHelpers.GetObjectValue(setAttributeArgs[0]);
                }
                NewLateBinding.LateCall(controlRange, null, "setAttribute", new object[]
                {
                    "name",
                    false,
                    null
                }, null, null, null, true);
                // The image comes from the clipboard, not the DOM. The clipboard is then cleared
                // so a later call cannot pick up this same image.
                result = Clipboard.GetImage();
                Clipboard.Clear();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception e = ex;
                Common.LogException(e.ToString());
                ProjectData.ClearProjectError();
                return null;
            }
            return result;
        }

        /// <summary>
        /// Returns the index in Document.Images of the first image that matches, or -1 if none
        /// matches or an error is raised. A late-bound result of 0 or more counts as a match.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static int GetPicIndex(ref WebBrowser webBrowser, ref string imgSrc, ref string imgAlt)
        {
            object HTMLImgElement;
            try
            {
                // This is the last valid index, so the loop bound is inclusive. With no images it
                // is -1 and the loop never runs.
                int imgCount = webBrowser.Document.Images.Count - 1;
                int i = 0;
                while (i <= imgCount)
                {
                    HTMLImgElement = RuntimeHelpers.GetObjectValue(webBrowser.Document.Images[i].DomElement);
                    object[] arguments;
                    bool[] copyBack;
                    object position;
                    // Only src is tested when imgAlt is empty, and only alt when imgSrc is empty.
                    // When both are given, alt is tried first, then src.
                    if (Strings.Len(imgAlt) == 0)
                    {
                        arguments = new object[] { imgSrc };
                        copyBack = new bool[] { true };
                        position = NewLateBinding.LateGet(NewLateBinding.LateGet(HTMLImgElement, null, "src", new object[0], null, null, null), null, "Replace", arguments, null, null, copyBack);
                        // The copy-back flag lets the late-bound call write back into the caller's
                        // ref argument.
                        if (copyBack[0])
                        {
                            imgSrc = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(arguments[0]), typeof(string));
                        }
                        if (Operators.ConditionalCompareObjectGreaterEqual(position, 0, false))
                        {
                            return i;
                        }
                    }
                    else if (Strings.Len(imgSrc) == 0)
                    {
                        arguments = new object[] { imgAlt };
                        copyBack = new bool[] { true };
                        position = NewLateBinding.LateGet(NewLateBinding.LateGet(HTMLImgElement, null, "alt", new object[0], null, null, null), null, "Replace", arguments, null, null, copyBack);
                        if (copyBack[0])
                        {
                            imgAlt = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(arguments[0]), typeof(string));
                        }
                        if (Operators.ConditionalCompareObjectGreaterEqual(position, 0, false))
                        {
                            return i;
                        }
                    }
                    else
                    {
                        // Images without an alt value skip the alt test and fall through to the
                        // src test.
                        if (NewLateBinding.LateGet(HTMLImgElement, null, "alt", new object[0], null, null, null) != null)
                        {
                            arguments = new object[] { imgAlt };
                            copyBack = new bool[] { true };
                            position = NewLateBinding.LateGet(NewLateBinding.LateGet(HTMLImgElement, null, "alt", new object[0], null, null, null), null, "Replace", arguments, null, null, copyBack);
                            if (copyBack[0])
                            {
                                imgAlt = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(arguments[0]), typeof(string));
                            }
                            if (Operators.ConditionalCompareObjectGreaterEqual(position, 0, false))
                            {
                                return i;
                            }
                        }
                        arguments = new object[] { imgSrc };
                        copyBack = new bool[] { true };
                        position = NewLateBinding.LateGet(NewLateBinding.LateGet(HTMLImgElement, null, "src", new object[0], null, null, null), null, "Replace", arguments, null, null, copyBack);
                        if (copyBack[0])
                        {
                            imgSrc = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(arguments[0]), typeof(string));
                        }
                        if (Operators.ConditionalCompareObjectGreaterEqual(position, 0, false))
                        {
                            return i;
                        }
                    }
                    i++;
                }
            }
            catch (Exception exception1)
            {
                ProjectData.SetProjectError(exception1);
                Common.LogException(exception1.ToString());
                ProjectData.ClearProjectError();
            }
            return -1;

        }


        /// <summary>
        /// Fetches the page at downloadUrl (20000 ms timeout). It returns the "xunlei" column of
        /// the first row of the parsed table, or an empty string if the fetch, the parse or the
        /// lookup fails.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string AnalyseXunleiDownloadUrlByPage()
        {
            string xunleiUrl = string.Empty;
            string page = Common.GetContentStringFromUrl(this.downloadUrl, Encoding.UTF8, 20000);
            if (Strings.Len(page) > 0)
            {
                try
                {
                    string pattern = RegularClass.GetInstance().regname115order();
                    DataTable dataTable = ArrayUtility.GetMatchTable(page, new string[]
                    {
                        pattern
                    }, new string[]
                    {
                        "table"
                    });
                    if (dataTable != null && dataTable.Rows.Count > 0)
                    {
                        IEnumerator enumerator = null;
                        try
                        {
                            enumerator = dataTable.Rows.GetEnumerator();
                            // Only the first row is used; any other rows are ignored.
                            if (enumerator.MoveNext())
                            {
                                DataRow dataRow = (DataRow)enumerator.Current;
                                xunleiUrl = dataRow["xunlei"].ToString();
                            }
                        }
                        finally
                        {
                            if (enumerator is IDisposable)
                            {
                                ((IDisposable)enumerator).Dispose();
                            }
                        }
                    }
                    // This only logs. The value found is still returned, even when a retry has
                    // been requested.
                    if (xunleiUrl.Length <= 0 || this.IsRetryRequested)
                    {
                        Common.Log("return string.Empty I, 0019A-C");
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
            else
            {
                Common.LogException("Analyse115DownloadUrlForm, get page url is error，NOT WORK.");
            }
            // Always pauses 0.5 s before returning, on success or failure, which spaces out
            // repeated calls.
            Utility.WaitSeconds(0.5);
            return xunleiUrl;
        }
    }
}
