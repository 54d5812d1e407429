namespace Welmero.Components
{
    partial class tbRadioButtonEx
    {
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // tbRadioButtonEx
            // 
            this.BackColor = System.Drawing.Color.Transparent;
            this.Cursor = System.Windows.Forms.Cursors.Hand;
            this.Name = "tbRadioButtonEx";
            this.Size = new System.Drawing.Size(16, 16);
            this.ResumeLayout(false);
        }
    }
}
