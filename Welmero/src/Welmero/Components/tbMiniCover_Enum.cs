using System;

namespace Welmero.Components
{
	public partial class tbMiniCover
	{
        #region Click处理
		
		/// <summary>
		/// 播放按钮被点击
		/// </summary>
		public event EventHandler Play;
		
		/// <summary>
		/// 暂停按钮被点击
		/// </summary>
		public event EventHandler Pause;
		
		/// <summary>
		/// 上一首按钮被点击
		/// </summary>
		public event EventHandler Prev;
		
		/// <summary>
		/// 下一首按钮被点击
		/// </summary>
		public event EventHandler Next;
		
		/// <summary>
		/// 模式按钮被点击
		/// </summary>
		public event EventHandler Mode;
		
		/// <summary>
		/// 下载按钮被点击
		/// </summary>
		public event EventHandler Download;
		
		/// <summary>
		/// 封面被点击
		/// </summary>
		public event EventHandler CoverClick;
		
        #endregion
		
        #region Changed事件
		
        /// <summary>
		/// 封面改变了
		/// </summary>
		public event EventHandler CoverChanged;
		
		/// <summary>
		/// 进度改变了
		/// </summary>
		public event EventHandler ProgressChanged;
		
		#endregion
    }
}
