namespace Welmero.AppUnion
{
    public partial class PkgInfoForm
    {
        /// <summary>Which layout the package installer window shows.</summary>
        public enum FormShowType
        {
            OneIPANoInstall,
            OneIPAInstalling,
            MultIPA,
        }
    }
}
