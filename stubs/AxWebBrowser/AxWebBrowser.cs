// Stand-in for AxSHDocVw.AxWebBrowser (the ActiveX web browser). It never goes on the network: Navigate2 keeps
// the address and shows it as text in the control.
using System.ComponentModel;
using System.Windows.Forms;

namespace AxSHDocVw
{
    public class AxWebBrowser : Panel, ISupportInitialize
    {
        readonly Label address = new Label { Dock = DockStyle.Fill };

        public AxWebBrowser() { Controls.Add(address); }

        /// <summary>The saved ActiveX state the designer hands over; kept only.</summary>
        public AxHost.State OcxState { get; set; }

        /// <summary>The address last asked for.</summary>
        public string LocationURL { get; private set; }

        public void Navigate2(object URL)
        {
            LocationURL = System.Convert.ToString(URL);
            address.Text = LocationURL;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
