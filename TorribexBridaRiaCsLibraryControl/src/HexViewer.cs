using System.Drawing;

namespace Torribex.BridaRia.CsLibrary.Controls.HexEditor
{
    /// <summary>
    /// Represents a viewer to be used in a hex editor.
    /// </summary>
    public interface HexViewer
    {
        /// <summary>
        /// The friendly name of the viewer.
        /// </summary>
        string Name { get; }
        /// <summary>
        /// The size of the chunks viewed.
        /// </summary>
        int ChunkSize { get; }
        /// <summary>
        /// The width of a chunk.
        /// The visible width.
        /// </summary>
        int ChunkWidth { get; }
        /// <summary>
        /// Chunks per line. This can be changed to affect rendering.
        /// </summary>
        int ChunksPerLine { get; set; }
        /// <summary>
        /// Renders a chunk.
        /// </summary>
        /// <param name="graphics">The graphics with which to render into.</param>
        /// <param name="position">The top left position.</param>
        /// <param name="chunk">The chunk of data.</param>
        /// <param name="selected">Indicates whether this chunk is selected.</param>
        /// <param name="lineHeight">The height of this chunk's line.</param>
        void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight);
    }
}
