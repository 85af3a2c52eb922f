using System;
using System.Linq;
using System.Text;

using System.Runtime.InteropServices;

namespace Torribex.DataLibrary
{
	/// <summary>
	/// A managed memory pointer.
	/// </summary>
	/// <remarks>
	/// Pointer reads and writes are <strong>NOT</strong> thread-safe, as most are not atomic operations.
	/// </remarks>
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	public struct Pointer
	{
		private IntPtr ptr;

		/// <summary>
		/// A <see cref="Pointer"/> with a raw address of 0.
		/// </summary>
		/// <returns>A <see cref="Pointer"/> with a raw address of 0.</returns>
		/// <remarks>This field is read-only.</remarks>
		public static readonly Pointer Zero;

		#region static
		#region Pointer.Pointer()
		/// <summary>
		/// Initializes the <see cref="Pointer"/> type.
		/// </summary>
		static Pointer()
		{
			// Set explicitly through the implicit IntPtr conversion; the default value of the
			// struct would hold the same zero address.
			Pointer.Zero = IntPtr.Zero;
		}
		#endregion
		#endregion

		#region instance
		#region Pointer.Pointer()
		private Pointer(IntPtr value)
		{
			this.ptr = value;
		}
		#endregion
		#region Pointer.Size
		/// <summary>
		/// Gets the size of this pointer.
		/// </summary>
		/// <returns>The size of this pointer.</returns>
		/// <remarks>This property is read-only.</remarks>
		public static int Size
		{
			get { return IntPtr.Size; }
		}
		#endregion

		#region Pointer casting functions
		#region IntPtr Casting
		/// <overloads>
		/// <summary>Performs an implicit conversion.</summary>
		/// </overloads>
		/// <summary>
		/// Implicitly casts a <see cref="Pointer"/> to an <see cref="IntPtr"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="IntPtr"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Pointer"/> to <see cref="IntPtr"/>.
		/// </remarks>
		public static implicit operator IntPtr(Pointer ptr)
		{
			return ptr.ptr;
		}
		/// <summary>
		/// Implicitly casts an <see cref="IntPtr"/> to a <see cref="Pointer"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="IntPtr"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="IntPtr"/> to <see cref="Pointer"/>.
		/// </remarks>
		public static implicit operator Pointer(IntPtr ptr)
		{
			return new Pointer(ptr);
		}
		#endregion
		#region Int32 Casting
		/// <overloads>
		/// <summary>Performs an implicit conversion.</summary>
		/// </overloads>
		/// <summary>
		/// Implicitly casts a <see cref="Pointer"/> to an <see cref="Int32"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="Int32"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Pointer"/> to <see cref="Int32"/>.
		/// </remarks>
		public static implicit operator int(Pointer ptr)
		{
			// On a 64-bit process ToInt32 throws OverflowException for an address that does not
			// fit in 32 bits.
			return ptr.ptr.ToInt32();
		}
		/// <summary>
		/// Implicitly casts an <see cref="Int32"/> to a <see cref="Pointer"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="Int32"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Int32"/> to <see cref="Pointer"/>.
		/// </remarks>
		public static implicit operator Pointer(int ptr)
		{
			return new IntPtr(ptr);
		}
		#endregion
		#region UInt32 Casting
		/// <overloads>
		/// <summary>Performs an implicit conversion.</summary>
		/// </overloads>
		/// <summary>
		/// Implicitly casts a <see cref="Pointer"/> to an <see cref="UInt32"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="UInt32"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Pointer"/> to <see cref="UInt32"/>.
		/// </remarks>
		[CLSCompliant(false)]
		public static implicit operator uint(Pointer ptr)
		{
			// Goes through int, so it shares the 32-bit overflow behaviour above and reinterprets
			// negative values, e.g. -1 becomes 0xFFFFFFFF.
			return (uint)(int)ptr;
		}
		/// <summary>
		/// Implicitly casts an <see cref="UInt32"/> to a <see cref="Pointer"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="UInt32"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="UInt32"/> to <see cref="Pointer"/>.
		/// </remarks>
		[CLSCompliant(false)]
		public static implicit operator Pointer(uint ptr)
		{
			// Values above int.MaxValue turn negative when cast unchecked, e.g. 0xFFFFFFFF becomes
			// -1.
			return (int)ptr;
		}
		#endregion
		#region Int64 Casting
		/// <overloads>
		/// <summary>Performs an implicit conversion.</summary>
		/// </overloads>
		/// <summary>
		/// Implicitly casts a <see cref="Pointer"/> to an <see cref="Int64"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="Int64"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Pointer"/> to <see cref="Int64"/>.
		/// </remarks>
		public static implicit operator long(Pointer ptr)
		{
			return ((IntPtr)ptr).ToInt64();
		}
		/// <summary>
		/// Implicitly casts an <see cref="Int64"/> to a <see cref="Pointer"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="Int64"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Int64"/> to <see cref="Pointer"/>.
		/// </remarks>
		public static implicit operator Pointer(long ptr)
		{
			return new IntPtr(ptr);
		}
		#endregion
		#region UInt64 Casting
		/// <overloads>
		/// <summary>Performs an implicit conversion.</summary>
		/// </overloads>
		/// <summary>
		/// Implicitly casts a <see cref="Pointer"/> to an <see cref="UInt64"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="UInt64"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="Pointer"/> to <see cref="UInt64"/>.
		/// </remarks>
		[CLSCompliant(false)]
		public static implicit operator ulong(Pointer ptr)
		{
			return (ulong)(long)ptr;
		}
		/// <summary>
		/// Implicitly casts an <see cref="UInt64"/> to a <see cref="Pointer"/>.
		/// </summary>
		/// <param name="ptr">A <see cref="Pointer"/>.</param>
		/// <returns>An <see cref="UInt64"/>.</returns>
		/// <remarks>
		/// This operator performs an implicit cast from <see cref="UInt64"/> to <see cref="Pointer"/>.
		/// </remarks>
		[CLSCompliant(false)]
		public static implicit operator Pointer(ulong ptr)
		{
			// Values above long.MaxValue turn negative when cast unchecked, and on a 32-bit
			// process the IntPtr constructor throws for values outside 32 bits.
			return (long)ptr;
		}
		#endregion

		#region Other Castings
		/// <summary>
		/// Performs the opposite of the bang bang operator.
		/// </summary>
		/// <param name="ptr">The Pointer.</param>
		/// <returns>A boolean.</returns>
		public static implicit operator bool(Pointer ptr)
		{
			// Lets a Pointer be tested directly in an if statement: true for any non-zero address.
			return ptr != Pointer.Zero;
		}
		#endregion
		#endregion

		#region Pointer.operator []
		/// <overloads>
		/// <summary>Accesses the indexer of this type to get or set a property.</summary>
		/// </overloads>
		/// <summary>
		/// Gets or sets the value at the specified index and stride.
		/// </summary>
		/// <param name="index">An offset.</param>
		/// <param name="stride">The stride desired.</param>
		/// <returns>The specified <see cref="Pointer"/> stride.</returns>
		public Pointer this[int index, int stride]
		{
			// Returns the address plus index times stride, e.g. 0x1000 with index 3 and stride 4
			// gives 0x100C. The sum is taken in 64 bits, so any address of the process fits.
			get { return (long)this + ((long)index * stride); }
		}
		#endregion

		#region Binary operators
		#region Pointer.operator ==
		/// <overloads>
		/// <summary>Tests for equality between operands of the same type.</summary>
		/// </overloads>
		/// <summary>
		/// Tests for reference equality between two <see cref="Pointer"/>.
		/// </summary>
		/// <param name="a">The first <see cref="Pointer"/>.</param>
		/// <param name="b">The second <see cref="Pointer"/>.</param>
		/// <returns><c>true</c> if both <see cref="Pointer">A</see> and <see cref="Pointer">B</see> are the same physical location; otherwise, <c>false</c>.</returns>
		public static bool operator ==(Pointer a, Pointer b)
		{
			return a.Equals(b);
		}
		#endregion
		#region Pointer.operator !=
		/// <overloads>
		/// <summary>Tests for inequality between operands.</summary>
		/// </overloads>
		/// <summary>
		/// Tests for reference inequality between two <see cref="Pointer"/>.
		/// </summary>
		/// <param name="a">The first <see cref="Pointer"/>.</param>
		/// <param name="b">The second <see cref="Pointer"/>.</param>
		/// <returns><c>true</c> if both <see cref="Pointer">A</see> and <see cref="Pointer">B</see> are the NOT same physical location; otherwise, <c>false</c>.</returns>
		public static bool operator !=(Pointer a, Pointer b)
		{
			return !a.Equals(b);
		}
		#endregion

		#region Pointer.operator +
		/// <overloads>
		/// <summary>Computes the sum of its operands.</summary>
		/// </overloads>
		/// <summary>
		/// Computes the addition of two <see cref="Pointer"/> instances.
		/// </summary>
		/// <returns>A <see cref="Pointer"/> equal to the sum of the two elements.</returns>
		public static Pointer operator +(Pointer a, Pointer b)
		{
			// Treats b as a byte offset added to a through the indexer, so b must convert to int.
			return a[b, 1];
		}
		#endregion
		#region Pointer.operator -
		/// <overloads>
		/// <summary>Computes the difference between its operands.</summary>
		/// </overloads>
		/// <summary>
		/// Computes the subtraction between two <see cref="Pointer"/> instances.
		/// </summary>
		/// <returns>A <see cref="Pointer"/> equal to the difference of the two elements.</returns>
		public static Pointer operator -(Pointer a, Pointer b)
		{
			// Subtracts b from a as a byte offset, using a stride of -1.
			return a[b, -1];
		}
		#endregion
		#endregion

		#region Other Methods
		#region Object.Equals
		/// <overloads>
		/// <summary>Determines if this <see cref="Pointer"/> is the same value type as another.</summary>
		/// </overloads>
		/// <summary>
		/// Determines whether the specified <see cref="Pointer"/> is the same value type as another.
		/// </summary>
		/// <param name="obj">
		/// The <see cref="Pointer"/> to compare with the current <see cref="Pointer"/>.
		/// </param>
		/// <returns>
		/// <c>true</c> if the specified <see cref="Pointer"/> is equal to 
		/// the current <see cref="Pointer"/>; otherwise, <c>false</c>.
		/// </returns>
		public override bool Equals(object obj)
		{
			// Only another boxed Pointer can be equal; a boxed IntPtr holding the same address
			// compares unequal.
			if (obj == null || this.GetType() != obj.GetType())
			{
				return false;
			}
			else
			{
				return ((Pointer)obj).ptr == ptr;
			}
		}
		#endregion
		#region Object.GetHashCode
		/// <overloads>
		/// <summary>Gets a hash code for this <see cref="Pointer"/>.</summary>
		/// </overloads>
		/// <summary>
		/// Serves as a hash function for a particular type.
		/// </summary>
		/// <returns>
		/// A hash code for the current <see cref="Pointer"/>.
		/// </returns>
		public override int GetHashCode()
		{
			// Keeps only the low 32 bits, so addresses differing only in the high half hash alike.
			return (int)((long)this & 0xFFFFFFFF);
		}
		#endregion
		#region ToString
		/// <overloads>
		/// <summary>Converts the numeric value of this <see cref="Pointer"/> instance to its equivalent string representation.</summary>
		/// </overloads>
		/// <summary>
		/// Converts the numeric value of this <see cref="Pointer"/> instance to its equivalent string representation.
		/// </summary>
		/// <returns>
		/// A string hexadecimal representation of the value of this <see cref="Pointer"/> instance.
		/// </returns>
		/// <exception cref="T:System.FormatException">The current format actual size would cause a wrap around.</exception>
		public override string ToString()
		{
			return ((IntPtr)this).ToString();
		}
		#region Pointer.ToString(string)
		/// <summary>
		/// Converts the numeric value of this <see cref="Pointer"/> instance to its equivalent string representation.
		/// </summary>
		/// <param name="format">A numeric format specifier.</param>
		/// <returns>
		/// A string hexadecimal representation of the value of this <see cref="Pointer"/> instance, 
		/// as specified by <paramref name="format"/>.
		/// </returns>
		/// <exception cref="T:System.FormatException">The current format actual size would cause a wrap around.</exception>
		public string ToString(string format)
		{
			return ((IntPtr)this).ToString(format);
		}
		#endregion
		#endregion
		#endregion
		#endregion

		#region String Methods
		#region Pointer.ReadString
		/// <overloads>
		/// <summary>Reads the actual size a <see cref="String"/> from the unmanaged memory.</summary>
		/// </overloads>
		/// <summary>
		/// Reads the actual size a <see cref="String"/> from the unmanaged memory.
		/// </summary>
		/// <returns> 
		/// A <see cref="String"/>, or <c>null</c> if a null <see cref="T:System.Char"/> encountered.
		/// </returns>
		/// <remarks>
		/// This method uses <see cref="Encoding.UTF8"/> implicitly for unmanaged <see cref="T:System.Char"/>s.
		/// </remarks>
		public string ReadString()
		{
			return this.ReadString(System.Text.Encoding.UTF8);
		}
		/// <overloads>
		/// <summary>Reads the actual size a <see cref="String"/> from the unmanaged memory at a given offset.</summary>
		/// </overloads>
		/// <summary>
		/// Reads the actual size a <see cref="String"/> from the unmanaged memory at a given offset.
		/// </summary>
		/// <param name="offset">The offset before reading.</param>
		/// <returns>A <see cref="String"/>.</returns>
		/// <remarks>This method uses <see cref="Encoding.UTF8"/> implicitly for unmanaged <see cref="T:System.Char"/>s.</remarks>
		public string ReadString(int offset)
		{
			return this[offset, 1].ReadString(Encoding.UTF8);
		}
		/// <overloads>
		/// <summary>Reads the actual size a <see cref="String"/> using the specified <see cref="Encoding"/>.</summary>
		/// </overloads>
		/// <summary>
		/// Reads the actual size a <see cref="String"/> using the specified <see cref="Encoding"/>.
		/// </summary>
		/// <param name="encoding">The <see cref="Encoding"/> to read the string with.</param>
		/// <returns>A <see cref="String"/>.</returns>
		public string ReadString(Encoding encoding)
		{
			// Reads bytes up to the first zero byte, which is not included in the result, and
			// decodes them together, so multi-byte encodings work. Reading stops at 0x8000 bytes
			// even without a terminator.
			int length = 0;
			while (length < 0x8000 && Marshal.ReadByte((IntPtr)this, length) != 0) length++;
			byte[] bytes = new byte[length];
			Marshal.Copy(this, bytes, 0, length);
			return encoding.GetString(bytes);
		}
		/// <overloads>
		/// <summary>Reads the actual size a <see cref="String"/> using the specified <see cref="Encoding"/> and at a given offset.</summary>
		/// </overloads>
		/// <summary>
		/// Reads the actual size a <see cref="String"/> using the specified <see cref="Encoding"/> and at a given offset.
		/// </summary>
		/// <param name="offset">The offset of the string.</param>
		/// <param name="encoding">The <see cref="Encoding"/> to read the string with.</param>
		/// <returns>A <see cref="String"/>.</returns>
		public string ReadString(int offset, Encoding encoding)
		{
			return this[offset, 1].ReadString(encoding);
		}
		#endregion
		#region Pointer.WriteString
		/// <overloads>
		/// <summary>Writes a <see cref="String"/> to the unmanaged memory.</summary>
		/// </overloads>///
		/// <summary>Writes a <see cref="String"/> to the unmanaged memory.</summary>
		/// <remarks>This method uses <see cref="Encoding.UTF8"/> implicitly for unmanaged <see cref="T:System.Char"/>s.</remarks>
		public void WriteString(string value)
		{
			this.WriteString(value, Encoding.UTF8);
		}
		/// <summary>
		/// Writes a <see cref="String"/> to the unmanaged memory at the given offset.
		/// </summary>
		/// <remarks>This method uses <see cref="Encoding.UTF8"/> implicitly for unmanaged <see cref="T:System.Char"/>s.</remarks>
		public void WriteString(string value, int offset)
		{
			this[offset, 1].WriteString(value, Encoding.UTF8);
		}
		/// <overloads>
		/// <summary>Writes a <see cref="String"/> to the unmanaged memory using the specified <see cref="Encoding"/>.</summary>
		/// </overloads>
		/// <summary>
		/// Writes a <see cref="String"/> to the unmanaged memory using the specified <see cref="Encoding"/>.
		/// </summary>
		public void WriteString(string value, Encoding encoding)
		{
			// Appends a zero terminator so ReadString can find the end; nothing checks that the
			// target block is large enough for the encoded bytes.
			byte[] buffer = encoding.GetBytes(value + '\0');
			Marshal.Copy(buffer, 0, this, buffer.Length);
		}
		/// <summary>
		/// Writes a <see cref="String"/> to the unmanaged memory using the specified <see cref="Encoding"/> at the given offset.
		/// </summary>
		public void WriteString(string value, int offset, Encoding encoding)
		{
			this[offset, 1].WriteString(value, encoding);
		}
		#endregion
		#endregion
	}
}
