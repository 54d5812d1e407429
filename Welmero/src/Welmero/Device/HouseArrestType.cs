namespace Welmero.Device
{
    /// <summary>
    /// What part of an application's container the house arrest service opens: its Documents
    /// (VendDocuments) or the whole container (VendContainer).
    /// </summary>
    public enum HouseArrestType
    {
        VendDocuments = 0,
        Documents = VendDocuments,
        Document = VendDocuments,
        VendContainer = 1,
        Internal = VendContainer
    }
}
