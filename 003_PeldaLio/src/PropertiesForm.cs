using System.Windows.Forms;

namespace PeldaLio
{
    /// <summary>
    /// Lists the lines it is given, one row each, their tab-separated parts in the columns: the
    /// parameter, its storage type and its value.
    /// </summary>
    public class PropertiesForm : Form
    {
        private ListView listViewProperties;
        private Button btnOK;

        public PropertiesForm(string[] lines)
        {
            listViewProperties = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };
            listViewProperties.Columns.Add("Parameter", 260);
            listViewProperties.Columns.Add("Type", 70);
            listViewProperties.Columns.Add("Value", 200);
            foreach (string line in lines)
            {
                listViewProperties.Items.Add(new ListViewItem(line.Split('\t')));
            }

            btnOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };

            Text = "Element Properties";
            ClientSize = new System.Drawing.Size(560, 400);
            AcceptButton = btnOK;
            Controls.Add(listViewProperties);
            Controls.Add(btnOK);
        }
    }
}
