using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    public partial class HexControl : UserControl
    {
        #region Properties

        #region Viewers
        /// <summary>
        /// The default viewers have chunk sizes 1, 1 and 4, so MinimumLineSize is 4 and a 16-byte
        /// line holds 16 hex bytes, 16 characters and 4 floats.
        /// </summary>
        private HexViewer[] viewers = new HexViewer[] { new HexHexViewer(), new Utf8Viewer(), new SingleViewer() };
        /// <summary>
        /// The read-only collection of viewers currently active.
        /// </summary>
        public ReadOnlyCollection<HexViewer> Viewers
        {
            get
            {
                // Wraps the live array without copying it, so a later SetViewers call is not
                // reflected in a collection obtained earlier.
                return new ReadOnlyCollection<HexViewer>(viewers);
            }
        }

        /// <summary>
        /// Replaces the collection of viewers with the specified collection.
        /// </summary>
        /// <param name="vs">The new collection of viewers</param>
        public void SetViewers(IList<HexViewer> vs)
        {
            // The list is copied, so later changes to the caller's list do not affect the control.
            // Nothing is re-rendered and the scroll range is not updated here.
            viewers = new HexViewer[vs.Count];
            vs.CopyTo(viewers, 0);
        }
        #endregion Viewers

        #region Offsets

        #region Starting Offset
        /// <summary>
        /// The first offset whose data is displayed.
        /// </summary>
        public long Line0
        {
            get
            {
                // The scroll bar counts lines rather than bytes; the cast to long keeps the
                // product from overflowing int on large data.
                return (long)verticalScrollBar.Value * LineSize;
            }
        }
        #endregion Starting Offset

        #endregion Offsets.

        #region Visual Properties

        #region Viewer Gap
        /// <summary>
        /// The gap between viewers.
        /// </summary>
        public int ViewerGap
        {
            get
            {
                return 10;
            }
        }
        #endregion Viewer Gap

        #region Line Number Width
        /// <summary>
        /// The width of the line numbers column in pixels.
        /// </summary>
        public int LineNumberWidth
        {
            get
            {
                if (data == null)
                    return 20;
                // Allows 10 pixels per hex digit of the data length, e.g. a length of 0x1F400 has
                // 5 digits and gives 50 pixels.
                return data.LongLength.ToString("X").Length * 10;
            }
        }
        #endregion Line Number Width

        #region Line Height
        /// <summary>
        /// The height of a line in pixels.
        /// </summary>
        public int LineHeight
        {
            get
            {
                return 12;
            }
        }
        #endregion Line Height

        #endregion Visual Properties

        #region Data Properties

        #region Line Size
        int lineSize;

        #region MinimumChunkSize
        /// <summary>
        /// The largest chunk size among the viewers.
        /// </summary>
        public int MinimumChunkSize
        {
            get
            {
                // Starts at 1 so that an empty viewer set still yields a positive chunk size.
                int min = 1;
                for (int i = 0; i < viewers.Length; i++)
                    min = Math.Max(min, viewers[i].ChunkSize);

                return min;
            }
        }
        #endregion MinimumChunkSize

        #region MinimumLineSize
        /// <summary>
        /// The smallest size that is allowable for display.
        /// </summary>
        public int MinimumLineSize
        {
            get
            {
                int minChunk = MinimumChunkSize;
                int min = minChunk,
                    other;

                for (int i = 0; i < this.viewers.Length; i++)
                {
                    // Each chunk size is combined with the multiple found so far, so a line holds a
                    // whole number of chunks for every viewer, e.g. sizes 4 and 6 give 12 and sizes
                    // 2, 3 and 5 give 30.
                    other = LowestCommonMultiple(min, this.viewers[i].ChunkSize);

                    if (other > min)
                        min = other;
                }
                return min;
            }
        }
        #endregion MinimumLineSize

        /// <summary>
        /// The number of bytes shown in each line.
        /// </summary>
        public int LineSize
        {
            get
            {
                // lineSize stores a multiple of MinimumLineSize rather than a byte count, so the
                // byte count follows when the viewers change.
                return lineSize * MinimumLineSize;
            }
            set
            {
                // Integer division rounds down, e.g. 18 with a minimum of 4 stores 4 and LineSize
                // reads back 16; any value below the minimum stores 1, one minimum line.
                lineSize = Math.Max(1, value / MinimumLineSize);
                OnLineSizeChanged();
            }
        }
        #endregion

        bool bigEndian;
        /// <summary>
        /// Indicates whether the data is to be interpreted in a big endian manner.
        /// </summary>
        public bool BigEndian
        {
            get
            {
                return this.bigEndian;
            }
            set
            {
                this.bigEndian = value;
                // Byte order is applied at draw time, so only a redraw is needed; the data is left
                // untouched.
                Render();
            }
        }
        byte[] data;
        /// <summary>
        /// The data to be viewed.
        /// </summary>
        public byte[] Data
        {
            get
            {
                return data;
            }
            set
            {
                data = value;
                // A null value clears the view: no lines are drawn and the scroll range is 0.
                OnDataChanged();
            }
        }
        #endregion Data Properties.

        public override Size MinimumSize
        {
            get
            {
                // The setter ignores assignments, so the minimum width always follows the current
                // viewers and the data length.
                return new Size(GetViewerPosition(this.viewers.Length) + verticalScrollBar.Width, 0);
            }
            set
            {
            }
        }
        #endregion Properties.

        #region Methods
        /// <summary>
        /// Calculates the lowest common multiple of two numbers.
        /// </summary>
        /// <param name="a">A number</param>
        /// <param name="b">Another</param>
        /// <returns>The lowest common multiple of the two values.</returns>
        private int LowestCommonMultiple(int a, int b)
        {
            // A zero argument returns 0, which callers then ignore because they only keep larger
            // values.
            if (a == 0 | b == 0)
                return 0;

            int lcm = a;
            int step = b;

            // Steps the smaller multiple up until the two meet, e.g. a=4, b=6 runs 4/6, 8/6, 8/12,
            // 12/12. Negative inputs would never terminate.
            while (lcm != step)
            {
                if (lcm > step)
                    step += b;
                else
                    lcm += a;
            }

            return lcm;
        }
        #endregion

        #region Events
        EventHandler dataChanged;
        /// <summary>
        /// Raised when the value of the Data property has changed.
        /// </summary>
        public event EventHandler DataChanged
        {
            add
            {
                dataChanged += value;
            }
            remove
            {
                dataChanged -= value;
            }
        }
        /// <summary>
        /// Raises the DataChanged event.
        /// </summary>
        protected void OnDataChanged()
        {
            this.UseWaitCursor = true;
            // The scroll range depends on the data length, so it is updated before drawing.
            UpdateScrollBar();
            Render();
            if (dataChanged != null)
                dataChanged(this, EventArgs.Empty);
            this.UseWaitCursor = false;
        }

        EventHandler lineSizeChanged;
        /// <summary>
        /// Raised when the value of the LineSize property has changed.
        /// </summary>
        public event EventHandler LineSizeChanged
        {
            add
            {
                lineSizeChanged += value;
            }
            remove
            {
                lineSizeChanged -= value;
            }
        }
        /// <summary>
        /// Raises the LineSizeChanged event.
        /// </summary>
        protected void OnLineSizeChanged()
        {
            Render();
            UpdateScrollBar();
            if (lineSizeChanged != null)
                lineSizeChanged(this, EventArgs.Empty);
        }

        protected void UpdateScrollBar()
        {
            this.verticalScrollBar.Minimum = 0;
            // The maximum is a line index, e.g. 40 bytes at 16 per line gives 2, the line that
            // starts at offset 32.
            this.verticalScrollBar.Maximum = data == null ? 0 : data.Length / LineSize;
        }
        #endregion

        public HexControl()
        {
            InitializeComponent();
            // Set before any LineSize or Data use, because LineSize multiplies this field.
            lineSize = 1;

            byte[] newData = new byte[8];

            Data = newData;
            // Data is assigned first because OnLineSizeChanged updates the scroll bar, which reads
            // data.
            this.LineSize = 16;
        }

        #region Rendering Logic.
        private Point GetPosition(long offset, int viewer)
        {
            HexViewer currentViewer = Viewers[viewer];
            long lineOffset = offset - Line0;

            int xPosition = GetViewerPosition(viewer);
            // The column is the chunk's index within its line, taken from the absolute offset, so
            // Line0 must be a multiple of LineSize.
            xPosition += (int)(offset / currentViewer.ChunkSize % currentViewer.ChunksPerLine) * currentViewer.ChunkWidth;
            
            // The row counts lines below Line0, so offsets above the first visible line give
            // negative rows.
            int yPosition = (int)(lineOffset / (currentViewer.ChunksPerLine * currentViewer.ChunkSize)) * LineHeight;

            return new Point(xPosition, yPosition);
        }
        private int GetViewerPosition(int viewer)
        {
            // The scroll bar is docked on the left, so each viewer's X starts past its width.
            int result = LineNumberWidth + ViewerGap + verticalScrollBar.Width;

            for (int i = 0; i < viewer; i++)
            {
                HexViewer currentViewer = Viewers[i];
                result += currentViewer.ChunkWidth * currentViewer.ChunksPerLine;
                result += ViewerGap;
            }

            return result;
        }

        protected void Render()
        {
            Render(new Rectangle(0, 0, Width, Height));
        }
        protected void Render(Rectangle clip)
        {
            Graphics screen = CreateGraphics();

            // All drawing goes to an off-screen buffer first and reaches the screen in one step,
            // which avoids flicker.
            BufferedGraphics buffer = BufferedGraphicsManager.Current.Allocate(screen, clip);
            Graphics graphics = buffer.Graphics;
            graphics.Clear(BackColor);

            if (data != null)
            {
                RenderLineNumbers(graphics);
                for (int i = 0; i < this.viewers.Length; i++)
                    RenderViewer(graphics, i);
            }
            
            buffer.Render();
            buffer.Dispose();
            screen.Dispose();
        }

        private void RenderLineNumbers(Graphics graphics)
        {
            StringFormat format = new StringFormat();
            format.Alignment = StringAlignment.Far;
            format.LineAlignment = StringAlignment.Near;

            Font font = new Font("Courier New", 10);

            long i = Line0;
            // The rows are placed through viewer 0, whose line must follow LineSize already.
            viewers[0].ChunksPerLine = LineSize / viewers[0].ChunkSize;

            Rectangle bounds;
            do
            {
                Point position = GetPosition(i, 0);
                bounds = new Rectangle(5 + verticalScrollBar.Width, position.Y, LineNumberWidth, LineHeight);
                i += LineSize;

                // The counter has already advanced, so the line's own start offset is i -
                // LineSize. The digit count matches the 10-pixel-per-digit width.
                graphics.DrawString((i - LineSize).ToString("X" + (LineNumberWidth / 10).ToString()), font,
                    SystemBrushes.ActiveCaption, bounds, format);

                graphics.DrawLine(SystemPens.ActiveCaption, bounds.Right, bounds.Top, bounds.Right, bounds.Bottom);
            }
            while (bounds.Top < Height & i < Data.LongLength);
            font.Dispose();
            format.Dispose();
        }
        private void RenderViewer(Graphics graphics, int viewer)
        {
            Point p;

            HexViewer thisViewer = viewers[viewer];
            long i = Line0;

            byte[] chunk = new byte[thisViewer.ChunkSize];
            // Must run before GetPosition, which reads ChunksPerLine; it keeps every viewer's line
            // the same number of bytes.
            thisViewer.ChunksPerLine = LineSize / thisViewer.ChunkSize;
            do
            {
                p = GetPosition(i, viewer);

                // A trailing partial chunk is not drawn, e.g. 10 bytes leaves the last 2 undrawn
                // in the 4-byte float column.
                if (Data.LongLength - i < chunk.LongLength)
                    break;
                Array.Copy(Data, i, chunk, 0, chunk.LongLength);
                
                // Only the copied chunk is reversed, so Data keeps its stored order.
                if (bigEndian)
                    Array.Reverse(chunk);
                i += chunk.LongLength;
                
                try
                {
                    thisViewer.RenderChunk(graphics, p, chunk, false, LineHeight);
                }
                catch { }
            }
            while (p.Y < Height & i < Data.LongLength);
        }

        private void HexControl_Paint(object sender, PaintEventArgs e)
        {
            Render(e.ClipRectangle);
        }

        private void verticalScrollBar_Scroll(object sender, ScrollEventArgs e)
        {
            Render();
        }
        #endregion Rendering Logic.
    }
}
