namespace Welmero.CoreFoundation
{
    public partial class vOrganization
    {
        /// <summary>The letters of the company's name.</summary>
        public string CompanyPinyin
        {
            get { return PinYinClass.MakePinYin(Company ?? string.Empty, PinYinOptions.Default); }
        }
    }
}
