/*
 * Shows each 2-byte group as one UTF-16 character in a 12-pixel cell, with control characters
 * drawn as a dot. Unlike the other viewers, it is not in HexControl's default list, so it appears
 * only when passed to SetViewers. HexControl then sets ChunksPerLine to LineSize / 2.
 */
using System;
using System.Text;
using System.Drawing;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    [Serializable]
    public class UnicodeViewer : HexViewer
    {
        private int cpl = 8;
        #region HexViewer Members

        public string Name
        {
            get { return "Unicode"; }
        }

        public int ChunkSize
        {
            get { return 2; }
        }

        public int ChunkWidth
        {
            get { return 12; }
        }

        public int ChunksPerLine
        {
            get { return this.cpl; }
            set { this.cpl = value; }
        }

        public void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight)
        {
            // Encoding.Unicode reads little-endian pairs, e.g. the bytes 0x41 0x00 give 'A'; with
            // BigEndian set, HexControl has already swapped the pair.
            char text = Encoding.Unicode.GetChars(chunk, 0, 2)[0];
            // A non-printing code such as a tab or newline is shown as a '.' placeholder.
            if (char.IsControl(text))
                text = '.';
            Brush brush;
            if (selected)
            {
                brush = SystemBrushes.HighlightText;
                Brush bg = SystemBrushes.Highlight;
                graphics.FillRectangle(bg, new Rectangle(position.X, position.Y, ChunkWidth, lineHeight));
            }
            else
                brush = SystemBrushes.WindowText;
            using (Font font = new Font("Courier New", 10))
                graphics.DrawString(text.ToString(), font, brush, position);
        }

        #endregion
    }
}
