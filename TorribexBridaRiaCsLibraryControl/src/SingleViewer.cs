/*
 * Shows each 4-byte group as a 32-bit float in a 120-pixel cell. HexControl sets ChunksPerLine to
 * LineSize / 4 before rendering, so a 16-byte line holds 4 values.
 */
using System;
using System.Drawing;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    [Serializable]
    public class SingleViewer : HexViewer
    {
        private int cpl = 8;
        #region HexViewer Members

        public string Name
        {
            get { return "Single Floating Point"; }
        }

        public int ChunkSize
        {
            get { return 4; }
        }

        public int ChunkWidth
        {
            get { return 120; }
        }

        public int ChunksPerLine
        {
            get { return this.cpl; }
            set { this.cpl = value; }
        }

        public void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight)
        {
            // BitConverter reads the bytes in the machine's byte order; when BigEndian is set,
            // HexControl has already reversed the four bytes before this call.
            float value = BitConverter.ToSingle(chunk, 0);
            Brush brush;
            if (selected)
            {
                brush = SystemBrushes.HighlightText;
                Brush bg = SystemBrushes.Highlight;
                graphics.FillRectangle(bg, new Rectangle(position.X, position.Y, ChunkWidth, lineHeight));
            }
            else
                brush = SystemBrushes.WindowText;
            // float.ToString follows the current culture, so the decimal separator can differ
            // between machines.
            using (Font font = new Font("Courier New", 10))
                graphics.DrawString(value.ToString(), font, brush, position);
        }

        #endregion
    }
}
