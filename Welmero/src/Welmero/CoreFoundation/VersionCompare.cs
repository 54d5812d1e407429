/*
 * Decides which of two free-form version strings is newer and returns that string unchanged, or an
 * empty string when neither wins. CompareVersion feeds each string to its own VersionParser
 * (SetSource, then Tokenize), which splits it into runs of digits, letters or other characters,
 * each tagged with a kind. It then walks the runs pairwise up to the shorter count, comparing
 * numbers by value and letters by character or by a lookup of four table strings. If every shared
 * run ties, the extra runs of the longer string decide.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Welmero.CoreFoundation {
    /// <summary>
    /// 版本比较工具类
    /// </summary>
    public class VersionCompare {
        #region "Methods"
        /// <summary>
        ///  比较版本
        /// </summary>
        /// <param name="ver1">1.第一个版本</param>
        /// <param name="ver2">2.第二个版本</param>
        /// <returns><list type="number"><item>1.如果第一个版本大,则返回第一个版本</item><item>2.如果第二个版本大,则返回第二个版本</item><item>3.如果两个版本相同或为空，则返回空字符串</item></list></returns>
        /// <remarks>
        ///  使用 VersionCompare.CompareVersion("4.0200.0625.2(Release,SSE2,CD1)", "4.0200.0625.3(Release,SSE3,Memory)") 返回 ==> "4.0200.0625.3(Release,SSE3,Memory)"
        /// </remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string CompareVersion(string ver1, string ver2) {
            VersionParser structCs = default(VersionParser), verStructCs = default(VersionParser);
            int len = default(int);
            string[] verAry1 = default(string[]), verAry2 = default(string[]);
            VersionParser.SegmentKind[] versionType1AryEnum = default(VersionParser.SegmentKind[]), versionType2AryEnum = default(VersionParser.SegmentKind[]);
            string[] otherCharAry = default(string[]);// 其它字符集
            int otherCharIndex1 = default(int);// 其它字符串在版本号1 里面的位置
            int otherCharIndex2 = default(int);// 其它字符串在版本号2 里面的位置
            string[] verArrTemp = default(string[]);
            VersionParser.SegmentKind[] versionTypeTemp = default(VersionParser.SegmentKind[]);
            string longVer = default(string), shortVer = default(string);

            // 判断版本号
            if (Information.IsNothing(ver1) == true || ver1.Length == 0) {
                return string.Empty;
            }
            else if (Information.IsNothing(ver2) == true || ver2.Length == 0) {
                return string.Empty;
            }
            else if (Operators.CompareString(ver1.Trim().ToLower(), ver2.Trim().ToLower(), false) == 0) {
                return string.Empty;
            }

            // Each string gets its own parser because a parser keeps a read cursor that Tokenize
            // moves to the end.
            structCs = new VersionParser();
            structCs.SetSource(ver1);
            verStructCs = new VersionParser();
            verStructCs.SetSource(ver2);

            verAry1 = null;
            verAry2 = null;
            versionType1AryEnum = null;
            versionType2AryEnum = null;
            try {
                structCs.Tokenize(ref verAry1, ref versionType1AryEnum);
                verStructCs.Tokenize(ref verAry2, ref versionType2AryEnum);
            }
            catch (Exception exception1) {
                ProjectData.SetProjectError(exception1);
                ProjectData.ClearProjectError();
            }

            // len is the smaller segment count. When either side is whitespace only it has no
            // segments, len is 0, the loop never runs and the result is empty.
            len = Conversions.ToInteger(Interaction.IIf(verAry1.Length > verAry2.Length, verAry2.Length, verAry1.Length));

            for (int j = 0; j <= checked(len - 1); ++j) {
                // Runs are compared only when both sides have the same kind at this position.
                // Symbol runs have no case in the switch, and runs of different kinds are passed
                // over, so in both cases the loop moves to the next position.
                if (versionType1AryEnum[j] == versionType2AryEnum[j]) {
                    switch (versionType1AryEnum[j]) {
                        case VersionParser.SegmentKind.Number:
                            // 数字过长时按长整型比较
                            if (verAry1[j].Length >= int.MaxValue.ToString().Length || verAry2[j].Length >= int.MaxValue.ToString().Length) {
                                if (long.Parse(verAry1[j]) > long.Parse(verAry2[j])) {
                                    return ver1;
                                }
                                if (long.Parse(verAry1[j]) < long.Parse(verAry2[j])) {
                                    return ver2;
                                }
                            }
                            else {
                                // Worked example: "4.0200.0625.2(...)" against
                                // "4.0200.0625.3(...)" tokenizes to 4 . 0200 . 0625 . 2 ( on one
                                // side and the same with 3 on the other. Positions 0 to 5 tie, and
                                // at position 6, 2 < 3, so ver2 is returned.
                                if (int.Parse(verAry1[j]) > int.Parse(verAry2[j])) {
                                    return ver1;
                                }
                                if (int.Parse(verAry1[j]) < int.Parse(verAry2[j])) {
                                    return ver2;
                                }
                            }
                            break;

                        case VersionParser.SegmentKind.Letter:
                            // Two one-letter runs are compared by character code after
                            // lowercasing, so "b" beats "a".
                            if (verAry1[j].Length == 1 && verAry2[j].Length == 1) {
                                if (verAry1[j].ToCharArray()[0] > verAry2[j].ToCharArray()[0]) {
                                    return ver1;
                                }
                                if (verAry1[j].ToCharArray()[0] < verAry2[j].ToCharArray()[0]) {
                                    return ver2;
                                }
                            }
                            else {
                                // For longer letter runs, each side is ranked by the highest index
                                // among four table strings that the run contains. A run containing
                                // none ranks -1, so a run with any match beats one with none.
                                otherCharAry = new string[4];
                                otherCharAry[0] = AppResources.StringTable.OGo3BI1tc(166940);
                                otherCharAry[1] = AppResources.StringTable.OGo3BI1tc(166954);
                                otherCharAry[2] = AppResources.StringTable.OGo3BI1tc(166966);
                                otherCharAry[3] = AppResources.StringTable.OGo3BI1tc(166980);

                                otherCharIndex1 = -1;
                                otherCharIndex2 = -1;
                                // The loop does not stop at the first match; a later entry
                                // overwrites an earlier one, so higher indexes take priority.
                                for (int otherCharCounter = 0; otherCharCounter <= checked(otherCharAry.Length - 1); ++otherCharCounter) {
                                    if (verAry1[j].Contains(otherCharAry[otherCharCounter])) {
                                        otherCharIndex1 = otherCharCounter;
                                    }
                                    if (verAry2[j].Contains(otherCharAry[otherCharCounter])) {
                                        otherCharIndex2 = otherCharCounter;
                                    }
                                }

                                // Equal ranks, including both -1, fall through to the next
                                // position.
                                if (otherCharIndex1 > otherCharIndex2) {
                                    return ver1;
                                }
                                if (otherCharIndex1 < otherCharIndex2) {
                                    return ver2;
                                }
                            }
                            break;
                    }
                }

                // 版本号段数不同时，比较多出来的部分
                if (j == checked(len - 1) && verAry1.Length != verAry2.Length) {
                    // Segment and kind arrays come from the same Tokenize call, so their lengths
                    // match and either can pick the longer side.
                    if (versionType1AryEnum.Length > versionType2AryEnum.Length) {
                        versionTypeTemp = versionType1AryEnum;
                        verArrTemp = verAry1;
                        longVer = ver1;
                        shortVer = ver2;
                    }
                    else {
                        versionTypeTemp = versionType2AryEnum;
                        verArrTemp = verAry2;
                        longVer = ver2;
                        shortVer = ver1;
                    }

                    // Only letter runs past the shared length are examined, in order, and the
                    // first matching one decides.
                    for (int tempCounter = len; tempCounter <= checked(versionTypeTemp.Length - 1); ++tempCounter) {
                        if (versionTypeTemp[tempCounter] != VersionParser.SegmentKind.Letter) {
                            continue;
                        }

                        // A run containing either of these two table strings makes the shorter
                        // version win.
                        if (verArrTemp[tempCounter].Contains(AppResources.StringTable.OGo3BI1tc(166994)) || verArrTemp[tempCounter].Contains(AppResources.StringTable.OGo3BI1tc(167008))) {
                            return shortVer;
                        }
                        // A run containing either of these two table strings makes the longer
                        // version win.
                        if (verArrTemp[tempCounter].Contains(AppResources.StringTable.OGo3BI1tc(167020)) || verArrTemp[tempCounter].Contains(AppResources.StringTable.OGo3BI1tc(167034))) {
                            return longVer;
                        }
                    }

                    // With no deciding letter run, having more segments wins; for example "1.2.1"
                    // beats "1.2".
                    return longVer;
                }
            }

            // Also reached when every position tied and both sides have the same segment count.
            return string.Empty;
        }
        #endregion "Methods"

        #region "Nested Types"
        /// <summary>
        /// Splits one version string into runs of a single character kind. SetSource must be called
        /// first, and Tokenize reads from the current cursor to the end.
        /// </summary>
        private class VersionParser {
            #region "Nested Types"
            /// <summary>
            /// None is Tokenize's starting state before any character is read, and End is what
            /// ReadNextChar reports once input is exhausted.
            /// </summary>
            internal enum SegmentKind {
                None = 0,
                Number = 1,
                Letter = 2,
                Symbol = 3,
                End = 4
            }
            #endregion "Nested Types"

            #region "Constructors"
            /// <summary>
            /// With no SetSource call, verLen stays 0, so ReadNextChar returns false at once and
            /// Tokenize yields empty arrays.
            /// </summary>
            public VersionParser() {
                verStrId = 0;
                verLen = 0;
            }
            #endregion "Constructors"

            #region "Methods"
            [MethodImpl(MethodImplOptions.NoInlining)]
            internal void SetSource(string strVersion) {
                if (string.IsNullOrEmpty(strVersion)) {
                    return;
                }

                verChr = strVersion.Trim().ToLower().ToCharArray();
                verStrId = 0;
                verLen = verChr.Length;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            internal void Tokenize(ref string[] oVerAry, ref SegmentKind[] oVerTypeEAry) {
                string verNumStr = default(string);
                List<string> verAry = default(List<string>);
                SegmentKind verType = default(SegmentKind), verTypeTemp = default(SegmentKind);
                List<SegmentKind> verTypeAry = default(List<SegmentKind>);
                string verCharStr = default(string);

                verNumStr = string.Empty;
                verTypeTemp = SegmentKind.None;
                verAry = new List<string>();
                verTypeAry = new List<SegmentKind>();

                // Each call appends one character to verNumStr and reports that character's kind
                // in verType.
                while (ReadNextChar(ref verNumStr, ref verType)) {
                    // The check on None skips the first character, which has no run before it to
                    // close.
                    if (verTypeTemp != SegmentKind.None && verType != verTypeTemp) {
                        verCharStr = verNumStr.Substring(verNumStr.Length - 1, 1);
                        verNumStr = verNumStr.Substring(0, verNumStr.Length - 1);
                        verAry.Add(verNumStr);
                        verTypeAry.Add(verTypeTemp);
                        verNumStr = verCharStr;
                    }

                    verTypeTemp = verType;
                }

                // Stores the last run, which no kind change closed.
                if (Operators.CompareString(verNumStr, string.Empty, false) != 0) {
                    verAry.Add(verNumStr);
                    verTypeAry.Add(verTypeTemp);
                }

                oVerAry = verAry.ToArray();
                oVerTypeEAry = verTypeAry.ToArray();
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            private bool ReadNextChar(ref string verNumStr, ref SegmentKind verType) {
                int ch = default(int);

                verType = SegmentKind.End;
                if (verStrId >= verLen) {
                    return false;
                }

                ch = verChr[verStrId];
                if (ch > 47 && ch < 58) {
                    verType = SegmentKind.Number;
                }
                else if (ch > 96 && ch < 123) {
                    verType = SegmentKind.Letter;
                }
                else {
                    verType = SegmentKind.Symbol;
                }

                // The character is appended to the caller's buffer rather than returned, which is
                // how Tokenize builds up a run.
                verNumStr = verNumStr + Conversions.ToString(verChr[verStrId]);
                verStrId = checked(verStrId + 1);
                return true;
            }
            #endregion "Methods"

            #region "Fields"
            /// <summary>
            /// The trimmed, lowercased characters of the source string.
            /// </summary>
            private char[] verChr;
            /// <summary>
            /// Read cursor into verChr, advanced by ReadNextChar.
            /// </summary>
            private int verStrId;
            /// <summary>
            /// Character count; the cursor reaching it ends tokenizing.
            /// </summary>
            private int verLen;
            #endregion
        }
        #endregion
    }
}
