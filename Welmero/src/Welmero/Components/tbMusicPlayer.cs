using System.Windows;
using System.Data;
using System.Text;
using System.Drawing;
using System.Web;
using System.ComponentModel;
using System.Windows.Forms;
using System.Net.Sockets;
using System.Runtime;
using System.Runtime.CompilerServices;
using Welmero;
using Welmero.Components;

namespace Welmero.Components {
	public partial class tbMusicPlayer : System.Windows.Forms.UserControl {
		
	}
}
