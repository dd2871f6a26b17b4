using System.Windows.Forms;

namespace HydroAnalyzer
{
    /// <summary>
    /// Data > View Data: the water-use table that frmMain loaded, in a grid.
    /// </summary>
    public class frmDataView : Form
    {
        public frmDataView()
        {
            Text = "Water Use Data";
            Size = new System.Drawing.Size(700, 450);
            Controls.Add(new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, DataSource = frmMain.dt });
        }
    }
}
