namespace Welmero.CoreFoundation
{
    public partial class tbDeviceInfo
    {
        /// <summary>
        /// The model's name for a product type ("iPhone4,1" is "iPhone 4S"); the product type
        /// itself for a model not known here.
        /// </summary>
        public static string GetProductName(string productType)
        {
            productType = productType ?? string.Empty;
            return Names.TryGetValue(productType, out string name) ? name : productType;
        }
    }
}
