using System;
using System.Runtime.InteropServices;

namespace Welmero.Components
{
    /// <summary>
    /// The sound output level the player's volume bar sets (0 to 100). On Windows it goes to the
    /// wave output device; elsewhere the level is kept for the media engine, which has no mixer
    /// of its own here.
    /// </summary>
    public static class VolumeControl
    {
        [DllImport("winmm.dll")]
        private static extern int waveOutSetVolume(IntPtr device, uint volume);

        /// <summary>The level last set.</summary>
        public static int Volume { get; private set; } = 100;

        public static void SetVolume(int volume)
        {
            Volume = Math.Max(0, Math.Min(100, volume));
            if (Environment.OSVersion.Platform == PlatformID.Win32NT)
            {
                uint level = (uint)(Volume * 0xFFFF / 100);
                waveOutSetVolume(IntPtr.Zero, level | (level << 16));
            }
        }
    }
}
