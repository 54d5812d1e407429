using System.ComponentModel;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        private FunctionKey mFunctionMappingKey;

        /// <summary>The function of the program this window stands for.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public FunctionKey FunctionMappingKey
        {
            get { return mFunctionMappingKey; }
            set { mFunctionMappingKey = value; }
        }

        /// <summary>Binds the window to the function it stands for.</summary>
        protected void Initialize(FunctionKey functionMappingKey)
        {
            mFunctionMappingKey = functionMappingKey;
        }
    }
}
