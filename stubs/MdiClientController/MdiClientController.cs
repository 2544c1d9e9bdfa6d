// Stand-in for Slusser.Components.MdiClientController: a component that colours the MDI client area (the
// MdiClient control) of the form given as ParentForm. The border style is kept only.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Slusser.Components
{
    public class MdiClientController : Component
    {
        Form parentForm;
        Color backColor = SystemColors.AppWorkspace;

        public BorderStyle BorderStyle { get; set; }

        public Color BackColor { get { return backColor; } set { backColor = value; Apply(); } }

        public Form ParentForm
        {
            get { return parentForm; }
            set
            {
                if (parentForm != null) parentForm.ControlAdded -= OnControlAdded;
                parentForm = value;
                // the form may become an MDI container only after this is set
                if (parentForm != null) parentForm.ControlAdded += OnControlAdded;
                Apply();
            }
        }

        void OnControlAdded(object sender, ControlEventArgs e) { Apply(); }

        void Apply()
        {
            if (parentForm == null) return;
            foreach (Control c in parentForm.Controls)
                if (c is MdiClient) c.BackColor = backColor;
        }
    }
}
