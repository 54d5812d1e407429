namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownloadItemInfo
    {
        /// <summary>The store front of the account the package is bought with.</summary>
        public string StoreId { get; set; }

        /// <summary>The package is fetched with another Apple ID than the one it was bought with.</summary>
        public bool IsAccountDifferent { get; set; }

        /// <summary>The store's price text of the package ("" when free).</summary>
        public string PriceDisplay { get; set; } = string.Empty;

        /// <summary>The address of the package's icon.</summary>
        public string IconUrl { get; set; }
    }
}
