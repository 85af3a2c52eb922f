/*
 * Tests the data library with xUnit: material and model texts parsed into commands and the
 * features they need, material validation and texture option rules, and a heap memory block and
 * pointer that copy bytes, check ranges and state, do 64-bit address arithmetic and round-trip
 * strings.
 */
using System;
using System.Linq;
using System.Text;
using Torribex.DataLibrary;
using Torribex.DataLibrary.ObjModel;
using Xunit;

namespace Torribex.Libraries.Tests
{
	public class DataLibraryTests
	{
		[Fact]
		public void MaterialValidatesAndReportsItsStatements()
		{
			// The comment line and blank line are dropped, leaving newmtl, Kd, map_aat and bump as
			// the four commands; the trailing comment on the Kd line is not expected to stop
			// validation.
			MaterialMtl material = new MaterialMtl("# c\r\nnewmtl a\r\n\r\nKd 1 0 0 # red\r\nmap_aat on\r\nbump b.png\r\n");
			MaterialMtlCaps caps = new MaterialMtlCaps(material);
			Assert.Equal(4, material.Data.Count);
			Assert.True(material.Validate());
			// Kd is expected to set the diffuse and colouring flags, and map_aat with bump the map
			// and bump flags, while the absence of Ka and map_Kd lines leaves those flags clear.
			Assert.True(caps.RequiresDiffuse && caps.RequiresColouring && caps.RequiresMaps && caps.RequiresBump);
			Assert.False(caps.RequiresAmbient || caps.RequiresMap_Kd);
		}

		/// <summary>
		/// Boundary cases: illum accepts 10 but not 11 or -1, d and tr must stay between 0 and 1,
		/// Ni 0.001 passes while 0.0005 and 10.5 fail, and sharpness stops at 1000; a repeated
		/// material name or a Kd before the first newmtl fails, but map_aat before it passes.
		/// </summary>
		[Theory]
		[InlineData("newmtl a\nillum 10", true)]
		[InlineData("newmtl a\nillum 11", false)]
		[InlineData("newmtl a\nillum -1", false)]
		[InlineData("newmtl a\nd -halo 1", true)]
		[InlineData("newmtl a\nd 1.5", false)]
		[InlineData("newmtl a\ntr -0.1", false)]
		[InlineData("newmtl a\nNi 0.001", true)]
		[InlineData("newmtl a\nNi 0.0005", false)]
		[InlineData("newmtl a\nNi 10.5", false)]
		[InlineData("newmtl a\nsharpness 1000", true)]
		[InlineData("newmtl a\nsharpness 1001", false)]
		[InlineData("newmtl a\nnewmtl a", false)]
		[InlineData("Kd 1 0 0\nnewmtl a", false)]
		[InlineData("map_aat on\nnewmtl a", true)]
		[InlineData("map_aat off\nnewmtl a", true)]
		public void ValidateRules(string text, bool valid)
		{
			Assert.Equal(valid, new MaterialMtl(text).Validate());
		}

		/// <summary>
		/// Options are checked per statement: -boost needs a number and is refused on map_d, on/off
		/// options reject other words, -imfchan accepts r but not R, -bm is allowed on bump but not
		/// map_Kd, refl -type accepts sphere but not cylinder, and an unknown option such as -x
		/// fails.
		/// </summary>
		[Theory]
		[InlineData("map_Kd -boost 2 a.png", true)]
		[InlineData("map_Kd -boost a.png", false)]
		[InlineData("map_d -boost 2 a.png", false)]
		[InlineData("map_Kd -cc off a.png", true)]
		[InlineData("map_Kd -blendu on -mm 0 1 -boost 2 a.png", true)]
		[InlineData("map_Kd -blendu maybe a.png", false)]
		[InlineData("map_Ks -o 1 2 3 a.png", true)]
		[InlineData("map_d -imfchan r a.png", true)]
		[InlineData("map_d -imfchan R a.png", false)]
		[InlineData("map_d -imfchan r -clamp on a.png", true)]
		[InlineData("bump -bm 0.5 a.png", true)]
		[InlineData("bump -bm 0.5 -clamp on a.png", true)]
		[InlineData("map_Kd -bm 0.5 a.png", false)]
		[InlineData("refl -type sphere -cc on a.png", true)]
		[InlineData("refl -type cylinder a.png", false)]
		[InlineData("refl -type sphere -clamp on -mm 0 1 a.png", true)]
		[InlineData("map_Kd -x 1 a.png", false)]
		public void TextureOptions(string line, bool valid)
		{
			Assert.Equal(valid, new MaterialMtlCommand(line).IsArgumentsValid());
		}

		[Fact]
		public void ModelReadsItsStatements()
		{
			// The comment, empty and whitespace-only lines are dropped, the trailing comment is
			// cut from the v arguments, and the unrecognised foo still becomes a command marked
			// unknown.
			ModelObj model = new ModelObj("# c\r\nv 0 0 0 # x\r\n\r\n   \r\nf 1 2 3\r\nusemtl a\r\nfoo 1\r\n");
			ModelObjCaps caps = new ModelObjCaps(model);
			Assert.Equal(new[] { ModelObjInstruction.v, ModelObjInstruction.f, ModelObjInstruction.usemtl, ModelObjInstruction.unknown }, model.Data.Select(c => c.Instruction).ToArray());
			Assert.Equal("0 0 0", model.Data[0].ArgumentString);
			Assert.True(caps.RequiresV && caps.RequiresF && caps.RequiresPolygonalGeometry && caps.RequiresMtls);
			Assert.False(caps.RequiresFreeFormGeometry || caps.RequiresCstype);
		}

		/// <summary>
		/// Type keywords are expected to match regardless of case and after an optional rat prefix;
		/// an unrecognised type still sets the general cstype flag but none of the specific ones.
		/// </summary>
		[Theory]
		[InlineData("cstype bmatrix", "Bmatrix")]
		[InlineData("cstype Bezier", "Bezier")]
		[InlineData("cstype rat bspline", "Bspline")]
		[InlineData("cstype RAT Cardinal", "Cardinal")]
		[InlineData("cstype taylor", "Taylor")]
		[InlineData("cstype foo", "")]
		public void ModelCstype(string line, string type)
		{
			ModelObjCaps caps = new ModelObjCaps(new ModelObj(line));
			Assert.True(caps.RequiresCstype && caps.RequiresVertexData && caps.RequiresFreeFormGeometry);
			// RequiresCstype has 14 characters, so the length test keeps only the type-specific
			// flags and drops the general one.
			Assert.Equal(type == "" ? new string[0] : new[] { "RequiresCstype" + type }, typeof(ModelObjCaps).GetProperties().Where(p => p.Name.Length > 14 && p.Name.StartsWith("RequiresCstype") && (bool)p.GetValue(caps)).Select(p => p.Name));
		}

		[Fact]
		public void HeapMemoryCopiesInAndOut()
		{
			using (HeapMemory memory = new HeapMemory(8))
			{
				byte[] buffer = new byte[4];
				memory.Initialize();
				// The three bytes go to memory offsets 5 to 7; CopyFrom reads them back from
				// offset 5 into buffer index 1, so index 0 keeps its initial zero.
				memory.CopyTo(new byte[] { 1, 2, 3 }, 0, 5, 3);
				memory.CopyFrom(buffer, 5, 1, 3);
				Assert.Equal(new byte[] { 0, 1, 2, 3 }, buffer);
			}
		}

		/// <summary>
		/// Memory holds 8 bytes and the buffer 4: overrunning the memory or a zero size is blamed
		/// on size, a negative offset names itself, and overrunning the buffer names the buffer's
		/// offset, such as 2 plus 3 past 4.
		/// </summary>
		[Theory]
		[InlineData(true, 6, 0, 3, "size")]
		[InlineData(true, 0, 0, 0, "size")]
		[InlineData(true, -1, 0, 1, "sourceOffset")]
		[InlineData(true, 0, 2, 3, "destOffset")]
		[InlineData(false, 0, 6, 3, "size")]
		[InlineData(false, 0, -1, 1, "destOffset")]
		[InlineData(false, 2, 0, 3, "sourceOffset")]
		public void HeapMemoryArgumentErrors(bool copyFrom, int sourceOffset, int destOffset, int size, string parameter)
		{
			using (HeapMemory memory = new HeapMemory(8))
			{
				byte[] buffer = new byte[4];
				memory.Initialize();
				Action copy = () => { if (copyFrom) memory.CopyFrom(buffer, sourceOffset, destOffset, size); else memory.CopyTo(buffer, sourceOffset, destOffset, size); };
				Assert.Equal(parameter, Assert.Throws<ArgumentOutOfRangeException>(copy).ParamName);
			}
		}

		[Fact]
		public void HeapMemoryStateErrors()
		{
			// Copying before Initialize and resizing after it are state errors; once disposed,
			// both copying and Initialize throw ObjectDisposedException.
			HeapMemory memory = new HeapMemory(8);
			Assert.Throws<InvalidOperationException>(() => memory.CopyFrom(new byte[1], 0, 0, 1));
			memory.Initialize();
			Assert.Throws<InvalidOperationException>(() => memory.Size = 4);
			memory.Dispose();
			Assert.Throws<ObjectDisposedException>(() => memory.CopyTo(new byte[1], 0, 0, 1));
			Assert.Throws<ObjectDisposedException>(() => memory.Initialize());
		}

		[Fact]
		public void PointerArithmeticIn64Bits()
		{
			// The address exceeds 32 bits so lost high bits would show: [3, 4] adds 3 times 4, so
			// 0x9000 ends as 0x900C, and subtracting 0x10 borrows to 0x8FF0.
			Pointer pointer = 0x123456789000L;
			Assert.Equal(0x12345678900CL, (long)pointer[3, 4]);
			Assert.Equal(0x123456789010L, (long)(pointer + (Pointer)0x10));
			Assert.Equal(0x123456788FF0L, (long)(pointer - (Pointer)0x10));
		}

		[Theory]
		[InlineData(null, "Grüße ∑")]
		[InlineData("utf-8", "Grüße ∑")]
		[InlineData("iso-8859-1", "Grüße")]
		public void PointerStrings(string encoding, string text)
		{
			using (HeapMemory memory = new HeapMemory(32))
			{
				memory.Initialize();
				Pointer pointer = memory.Pointer;
				// Without an encoding, text written two bytes in through pointer[2, 1] must read
				// back through that pointer and through ReadString(2) on the base; the ISO-8859-1
				// text omits the sum sign that encoding cannot hold.
				if (encoding == null)
				{
					pointer[2, 1].WriteString(text);
					Assert.Equal(text, pointer[2, 1].ReadString());
					Assert.Equal(text, pointer.ReadString(2));
				}
				else
				{
					pointer.WriteString(text, 2, Encoding.GetEncoding(encoding));
					Assert.Equal(text, pointer.ReadString(2, Encoding.GetEncoding(encoding)));
				}
			}
		}
	}
}
