namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>The phone is jailbroken (the other version's name of Jailbreaked).</summary>
        public bool IsJailbreak
        {
            get { return Jailbreaked; }
        }
    }
}
