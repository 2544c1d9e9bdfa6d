// Stand-in for RichTextBoxEx (namespace RTBExVB): a RichTextBox that can print itself page by page with
// FormatRange. Printing is plain .NET drawing of the text in the control's font and colour (no Windows DLL).
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace RTBExVB
{
    public class RichTextBoxEx : RichTextBox
    {
        /// <summary>
        /// Lays out the text from charFrom up to charTo inside the page margins, draws it unless measureOnly,
        /// and returns the index of the first character that did not fit on the page.
        /// </summary>
        public int FormatRange(bool measureOnly, PrintPageEventArgs e, int charFrom, int charTo)
        {
            string text = Text;
            charTo = Math.Min(charTo, text.Length);
            if (charFrom >= charTo) return charTo;
            string part = text.Substring(charFrom, charTo - charFrom);
            RectangleF area = e.MarginBounds;
            using (var format = new StringFormat())
            {
                // only whole lines go on the page; the rest is left for the next one
                format.FormatFlags |= StringFormatFlags.LineLimit;
                int fitted, lines;
                e.Graphics.MeasureString(part, Font, area.Size, format, out fitted, out lines);
                if (!measureOnly)
                    using (var brush = new SolidBrush(ForeColor))
                        e.Graphics.DrawString(part.Substring(0, fitted), Font, brush, area, format);
                return charFrom + fitted;
            }
        }

        /// <summary>Ends a print job. Nothing is held between pages, so there is nothing to free.</summary>
        public void FormatRangeDone() { }
    }
}
