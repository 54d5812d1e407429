/*
 * Declares a text section that adds nothing to the encoded text section it derives from; its
 * parameterless constructor only calls the base constructor.
 */
using PodSections;
using SharePodLib.Parsers;
using System.Security.Cryptography;
using ICSharpCode.SharpZipLib.Zip;
using System.Diagnostics.CodeAnalysis;

namespace PodDefaultSections
{
    [SuppressMessage(
        "Microsoft.Maintainability",
        "CA1502:AvoidExcessiveComplexity",
        Justification = "-")]
    class DefaultTextSection : PodEncodedSections.EncodedTextSection
    {
        public DefaultTextSection()
            : base()
        {
        }
    }
}
