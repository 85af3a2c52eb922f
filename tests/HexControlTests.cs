/*
 * Tests line sizing in the hex control using a stub viewer with a chosen chunk size that draws
 * nothing, and that null data is accepted.
 */
using System.Drawing;
using System.Linq;
using Torribex.BridaRia.CsLibrary.Controls.HexEditor;
using Xunit;

namespace Torribex.Libraries.Tests
{
	public class HexControlTests
	{
		class Viewer : HexViewer
		{
			public Viewer(int chunkSize) { ChunkSize = chunkSize; ChunksPerLine = 16; }
			public string Name { get { return ""; } }
			public int ChunkSize { get; private set; }
			public int ChunkWidth { get { return 8; } }
			public int ChunksPerLine { get; set; }
			public void RenderChunk(Graphics graphics, Point position, byte[] chunk, bool selected, int lineHeight) { }
		}

		/// <summary>
		/// The minimum is the least common multiple of the chunk sizes, 4 for 1, 2, 4 and 12 for 4
		/// and 6; the default is four times it, and a set size rounds down to a multiple but not
		/// below it: 18 to 16, 30 to 24, 2 to 4.
		/// </summary>
		[Theory]
		[InlineData(new[] { 1, 2, 4 }, 4, 18, 16)]
		[InlineData(new[] { 4, 6 }, 12, 30, 24)]
		[InlineData(new[] { 1, 2, 4 }, 4, 2, 4)]
		public void LineSizeRules(int[] chunkSizes, int minimum, int lineSize, int rounded)
		{
			using (HexControl hex = new HexControl())
			{
				hex.SetViewers(chunkSizes.Select(s => (HexViewer)new Viewer(s)).ToList());
				Assert.Equal(minimum, hex.MinimumLineSize);
				Assert.Equal(4 * minimum, hex.LineSize);
				hex.LineSize = lineSize;
				Assert.Equal(rounded, hex.LineSize);
			}
		}

		[Fact]
		public void NullDataClearsTheView()
		{
			using (HexControl hex = new HexControl())
			{
				hex.Data = null;
				hex.LineSize = 32;
				Assert.Equal(32, hex.LineSize);
			}
		}
	}
}
