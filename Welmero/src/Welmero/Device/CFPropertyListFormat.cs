namespace Welmero.Device
{
    /// <summary>
    /// The property list format handed to CoreFoundation.CreatePropertyListData; the default (0)
    /// asks for the XML form.
    /// </summary>
    internal enum CFPropertyListFormat
    {
        Xml = 0,
        XmlFormat_v1_0 = 100,
        BinaryFormat_v1_0 = 200
    }
}
