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
        internal static System.Drawing.Bitmap btn_close
        {
            get
            {
                object obj = ResourceManager.GetObject("btn_close", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap button_blue
        {
            get
            {
                object obj = ResourceManager.GetObject("button_blue", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap button_mousedown
        {
            get
            {
                object obj = ResourceManager.GetObject("button_mousedown", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap button_mousemove
        {
            get
            {
                object obj = ResourceManager.GetObject("button_mousemove", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap ButtonStyle0
        {
            get
            {
                object obj = ResourceManager.GetObject("ButtonStyle0", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap ButtonStyle_White
        {
            get
            {
                object obj = ResourceManager.GetObject("ButtonStyle_White", resourceCulture);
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
        internal static System.Drawing.Bitmap ImageEdit_Button_Center
        {
            get
            {
                object obj = ResourceManager.GetObject("ImageEdit_Button_Center", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap ipaInstall_installError_big
        {
            get
            {
                object obj = ResourceManager.GetObject("ipaInstall_installError_big", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap ipaInstall_Successed_big
        {
            get
            {
                object obj = ResourceManager.GetObject("ipaInstall_Successed_big", resourceCulture);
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
        internal static System.Drawing.Bitmap MusicImport_Folder
        {
            get
            {
                object obj = ResourceManager.GetObject("MusicImport_Folder", resourceCulture);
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
        internal static System.Drawing.Bitmap PkgInstall_bg
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_bg", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_Help
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_Help", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_IconiPad
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_IconiPad", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_IconiPhone
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_IconiPhone", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_IconiPhones
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_IconiPhones", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_installError
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_installError", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_Installing
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_Installing", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_loading
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_loading", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_Progress
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_Progress", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_Successed
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_Successed", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_usb
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_usb", resourceCulture);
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
        internal static System.Drawing.Bitmap subForm_bg
        {
            get
            {
                object obj = ResourceManager.GetObject("subForm_bg", resourceCulture);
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
        internal static System.Drawing.Bitmap u_btn_3_blue
        {
            get
            {
                object obj = ResourceManager.GetObject("u_btn_3_blue", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_btn_4_blue
        {
            get
            {
                object obj = ResourceManager.GetObject("u_btn_4_blue", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_btn_4_Toolbar
        {
            get
            {
                object obj = ResourceManager.GetObject("u_btn_4_Toolbar", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_btn_4_white
        {
            get
            {
                object obj = ResourceManager.GetObject("u_btn_4_white", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_form_bg_sub
        {
            get
            {
                object obj = ResourceManager.GetObject("u_form_bg_sub", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_gif_Ringtone
        {
            get
            {
                object obj = ResourceManager.GetObject("u_gif_Ringtone", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap u_icon_1_Folder
        {
            get
            {
                object obj = ResourceManager.GetObject("u_icon_1_Folder", resourceCulture);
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
    

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_InstallWaiting
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_InstallWaiting", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_close
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_close", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap PkgInstall_min
        {
            get
            {
                object obj = ResourceManager.GetObject("PkgInstall_min", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap button_white
        {
            get
            {
                object obj = ResourceManager.GetObject("button_white", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap cloud_d
        {
            get
            {
                object obj = ResourceManager.GetObject("cloud_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap cloud_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("cloud_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap dust_middle
        {
            get
            {
                object obj = ResourceManager.GetObject("dust_middle", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap fog_d_s
        {
            get
            {
                object obj = ResourceManager.GetObject("fog_d_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap fog_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("fog_n_s", resourceCulture);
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
        internal static System.Drawing.Bitmap rainAndSnow_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rainAndSnow_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_heavy_n
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_heavy_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_heavy_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_heavy_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_ice_s
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_ice_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_light_d
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_light_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap rain_light_n
        {
            get
            {
                object obj = ResourceManager.GetObject("rain_light_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap shade_d
        {
            get
            {
                object obj = ResourceManager.GetObject("shade_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap shade_n
        {
            get
            {
                object obj = ResourceManager.GetObject("shade_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap shade_n_s
        {
            get
            {
                object obj = ResourceManager.GetObject("shade_n_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap snow
        {
            get
            {
                object obj = ResourceManager.GetObject("snow", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap snow_s
        {
            get
            {
                object obj = ResourceManager.GetObject("snow_s", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap sun_n
        {
            get
            {
                object obj = ResourceManager.GetObject("sun_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap thundershower_d
        {
            get
            {
                object obj = ResourceManager.GetObject("thundershower_d", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }

        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        internal static System.Drawing.Bitmap thundershower_n
        {
            get
            {
                object obj = ResourceManager.GetObject("thundershower_n", resourceCulture);
                return (System.Drawing.Bitmap)obj;
            }
        }
    }
}
