using System.ComponentModel;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial class tbBaseForm
    {
        private LanguageInterface mLanguage;

        /// <summary>The language the window's texts come from; the shared one unless another is set.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public LanguageInterface Language
        {
            get
            {
                if (mLanguage == null)
                    mLanguage = LanguageInterface.Instance();
                return mLanguage;
            }
            set { mLanguage = value; }
        }
    }
}
