/*
 * Shows each byte as one character in an 8-pixel cell, with control characters drawn as a dot.
 * HexControl sets ChunksPerLine to LineSize, giving one cell per byte.
 */
using System;
using System.Text;
using System.Drawing;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    [Serializable]
    public class Utf8Viewer : HexViewer
    {
        private int cpl = 16;
        #region HexViewer Members

        public string Name
        {
            get { return "UTF-8"; }
        }

        public int ChunkSize
        {
            get { return 1; }
        }

        public int ChunkWidth
        {
            get { return 8; }
        }

        public int ChunksPerLine
        {
            get { return this.cpl; }
            set { this.cpl = value; }
        }

        public void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight)
        {
            // Only one byte is decoded, so ASCII bytes map directly, e.g. 0x41 gives 'A'. Bytes
            // from 0x80 up are not a whole UTF-8 sequence on their own and decode to the
            // replacement character.
            char text = Encoding.UTF8.GetChars(chunk, 0, 1)[0];
            // Bytes below 0x20, and 0x7F, are control characters, e.g. 0x0A draws '.'.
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
