namespace Welmero.Components
{
    public partial class tbImageViewForm
    {
        /// <summary>The file name offered when the picture is saved (the name the music editor gives it).</summary>
        public string FileName
        {
            get { return SrcPictureName; }
            set { SrcPictureName = value; }
        }
    }
}
