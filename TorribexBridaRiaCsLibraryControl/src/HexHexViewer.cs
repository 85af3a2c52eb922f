/*
 * Draws each byte as two uppercase hex digits, one per 20-pixel cell. HexControl copies one byte
 * per chunk out of its data and calls RenderChunk cell by cell.
 */
using System;
using System.Drawing;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    [Serializable]
    public class HexHexViewer : HexViewer
    {
        /// <summary>
        /// This is only the starting count: HexControl overwrites it with LineSize / 1 before each
        /// render, and 16 matches the control's default line of 16 bytes.
        /// </summary>
        private int cpl = 16;
        #region HexViewer Members
        public string Name
        {
            get
            {
                return "Hexadecimal";
            }
        }

        public int ChunkSize
        {
            get
            {
                return 1;
            }
        }

        public int ChunkWidth
        {
            get
            {
                return 20;
            }
        }

        public int ChunksPerLine
        {
            get
            {
                return this.cpl;
            }
            set
            {
                this.cpl = value;
            }
        }

        public void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight)
        {
            Brush brush;
            if (selected)
            {
                brush = SystemBrushes.HighlightText;
                Brush bg = SystemBrushes.Highlight;
                // The highlight is filled before the text is drawn, so the digits stay on top of
                // it.
                graphics.FillRectangle(bg, new Rectangle(position.X, position.Y, ChunkWidth, lineHeight));
            }
            else
                brush = SystemBrushes.WindowText;

            // "X2" pads to two digits, e.g. the byte 10 draws "0A".
            using (Font font = new Font("Courier New", 10))
                graphics.DrawString(chunk[0].ToString("X2"), font, brush, position);
        }
        #endregion HexViewer Members
    }
}
