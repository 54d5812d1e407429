namespace Welmero.Components.My.Resources
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Globalization;
    using System.Resources;
    using System.Runtime.CompilerServices;

    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    [GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [DebuggerNonUserCode]
    [CompilerGenerated]
    internal class Resources
    {
        private static ResourceManager resourceMan;

        private static CultureInfo resourceCulture;

        internal Resources()
        {
        }

        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static ResourceManager ResourceManager
        {
            get
            {
                if (ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new ResourceManager("Welmero.Components.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap bg_mini2
        {
            get
            {
                object obj = ResourceManager.GetObject("bg_mini2", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap cloud_n
        {
            get
            {
                object obj = ResourceManager.GetObject("cloud_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap cloud_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("cloud_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap dust_middle_s
        {
            get
            {
                object obj = ResourceManager.GetObject("dust_middle_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap fog_d
        {
            get
            {
                object obj = ResourceManager.GetObject("fog_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap fog_n
        {
            get
            {
                object obj = ResourceManager.GetObject("fog_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap LoopPlay
        {
            get
            {
                object obj = ResourceManager.GetObject("LoopPlay", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap OrderPlay
        {
            get
            {
                object obj = ResourceManager.GetObject("OrderPlay", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap pause_mini2
        {
            get
            {
                object obj = ResourceManager.GetObject("pause_mini2", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_lrc_mouse_down
        {
            get
            {
                object obj = ResourceManager.GetObject("play_lrc_mouse_down", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_lrc_mouse_focus
        {
            get
            {
                object obj = ResourceManager.GetObject("play_lrc_mouse_focus", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_lrc_mouse_hover
        {
            get
            {
                object obj = ResourceManager.GetObject("play_lrc_mouse_hover", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_lrc_mouse_leave
        {
            get
            {
                object obj = ResourceManager.GetObject("play_lrc_mouse_leave", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_mini2
        {
            get
            {
                object obj = ResourceManager.GetObject("play_mini2", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_mini_mouse_down
        {
            get
            {
                object obj = ResourceManager.GetObject("play_mini_mouse_down", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_mini_mouse_focus
        {
            get
            {
                object obj = ResourceManager.GetObject("play_mini_mouse_focus", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_mini_mouse_hover
        {
            get
            {
                object obj = ResourceManager.GetObject("play_mini_mouse_hover", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap play_mini_mouse_leave
        {
            get
            {
                object obj = ResourceManager.GetObject("play_mini_mouse_leave", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_control_bg
        {
            get
            {
                object obj = ResourceManager.GetObject("player_control_bg", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_del
        {
            get
            {
                object obj = ResourceManager.GetObject("player_del", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_download
        {
            get
            {
                object obj = ResourceManager.GetObject("player_download", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_ez
        {
            get
            {
                object obj = ResourceManager.GetObject("player_ez", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_listen
        {
            get
            {
                object obj = ResourceManager.GetObject("player_listen", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_loop
        {
            get
            {
                object obj = ResourceManager.GetObject("player_loop", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_love
        {
            get
            {
                object obj = ResourceManager.GetObject("player_love", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_next
        {
            get
            {
                object obj = ResourceManager.GetObject("player_next", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_order
        {
            get
            {
                object obj = ResourceManager.GetObject("player_order", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_pause
        {
            get
            {
                object obj = ResourceManager.GetObject("player_pause", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_play
        {
            get
            {
                object obj = ResourceManager.GetObject("player_play", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_prev
        {
            get
            {
                object obj = ResourceManager.GetObject("player_prev", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_progress_bg1
        {
            get
            {
                object obj = ResourceManager.GetObject("player_progress_bg1", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_progress_dot
        {
            get
            {
                object obj = ResourceManager.GetObject("player_progress_dot", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_progress_dot1
        {
            get
            {
                object obj = ResourceManager.GetObject("player_progress_dot1", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_progress_play1
        {
            get
            {
                object obj = ResourceManager.GetObject("player_progress_play1", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_radio
        {
            get
            {
                object obj = ResourceManager.GetObject("player_radio", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_random
        {
            get
            {
                object obj = ResourceManager.GetObject("player_random", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_search
        {
            get
            {
                object obj = ResourceManager.GetObject("player_search", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_single
        {
            get
            {
                object obj = ResourceManager.GetObject("player_single", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap player_vol
        {
            get
            {
                object obj = ResourceManager.GetObject("player_vol", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_heavy_d
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_heavy_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_heavy_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_heavy_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_ice
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_ice", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_light_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_light_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_light_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_light_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rainAndSnow
        {
            get
            {
                object obj = ResourceManager.GetObject("rainAndSnow", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap RandomPlay
        {
            get
            {
                object obj = ResourceManager.GetObject("RandomPlay", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap shade_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("shade_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap SingleCycle
        {
            get
            {
                object obj = ResourceManager.GetObject("SingleCycle", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap sun_d
        {
            get
            {
                object obj = ResourceManager.GetObject("sun_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap sun_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("sun_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap sun_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("sun_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap thundershower_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("thundershower_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap thundershower_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("thundershower_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap TreeNode_radio
        {
            get
            {
                object obj = ResourceManager.GetObject("TreeNode_radio", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap unknow
        {
            get
            {
                object obj = ResourceManager.GetObject("unknow", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap unknow_s
        {
            get
            {
                object obj = ResourceManager.GetObject("unknow_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_cloud_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_cloud_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_cloud_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_cloud_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_cloud_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_cloud_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_cloud_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_cloud_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_dust_middle
        {
            get
            {
                object obj = ResourceManager.GetObject("w_dust_middle", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_dust_middle_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_dust_middle_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_fog_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_fog_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_fog_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_fog_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_fog_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_fog_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_fog_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_fog_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_heavy_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_heavy_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_heavy_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_heavy_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_heavy_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_heavy_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_heavy_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_heavy_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_ice
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_ice", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_ice_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_ice_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_light_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_light_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_light_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_light_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_light_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_light_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_rain_light_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_rain_light_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_shade_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_shade_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_shade_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_shade_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_shade_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_shade_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_shade_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_shade_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_snow
        {
            get
            {
                object obj = ResourceManager.GetObject("w_snow", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_snow_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_snow_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_sun_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_sun_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_sun_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_sun_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_sun_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_sun_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_sun_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_sun_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_thundershower_d
        {
            get
            {
                object obj = ResourceManager.GetObject("w_thundershower_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_thundershower_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_thundershower_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_thundershower_n
        {
            get
            {
                object obj = ResourceManager.GetObject("w_thundershower_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_thundershower_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_thundershower_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_unknow
        {
            get
            {
                object obj = ResourceManager.GetObject("w_unknow", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap w_unknow_s
        {
            get
            {
                object obj = ResourceManager.GetObject("w_unknow_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }
    }
}
