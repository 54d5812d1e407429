namespace Welmero.CoreFoundation
{
    public partial class SoftUpdatePara
    {
        /// <summary>The update comes from a seller's store (the update list groups those apart).</summary>
        public bool IsComeFromSeller { get; set; }
    }
}
