/*
 * Wraps one block of unmanaged memory from Marshal.AllocHGlobal through a fixed life cycle. The
 * constructor only records a size, Initialize allocates the block, Release frees it so it can be
 * initialized again, and Dispose does a final release. While the block is allocated, its Size is
 * reported to the GC as memory pressure and removed again on release, and Size is frozen so both
 * amounts match. CopyFrom and CopyTo move bytes between a managed array and the block after
 * checking offsets on both sides.
 */
using System;
using System.Collections.Generic;

using System.Runtime.InteropServices;

namespace Torribex.DataLibrary
{
	public class HeapMemory : IDisposable
	{
		private int size;

		public HeapMemory(int size)
		{
			// Only the size is stored here and no memory is taken until Initialize, so a new
			// instance has a zero Pointer; a size of zero or less is rejected.
			if (size < 1)
			{
				throw new ArgumentOutOfRangeException("size");
			}

			this.Size = size;
			this.Pointer = Pointer.Zero;
			this.IsInitialized = false;
			this.Disposed = false;
		}

		/// <summary>
		/// Runs Dispose during finalization, so a block the caller never released is freed when the
		/// object is collected.
		/// </summary>
		~HeapMemory()
		{
			this.Dispose();
		}

		public Pointer Pointer
		{
			get;
			private set;
		}

		public int Size
		{
			get { return this.size; }
			set
			{
				// Size may change only while no block is allocated, because Release removes
				// exactly Size bytes of the memory pressure that Initialize added.
				if (this.IsInitialized)
				{
					throw new InvalidOperationException();
				}
				this.size = value;
			}
		}

		public bool IsInitialized
		{
			get;
			private set;
		}

		public bool Disposed
		{
			get;
			private set;
		}

		#region HeapMemory.Initialize()
		public void Initialize()
		{
			if (this.Disposed)
			{
				throw new ObjectDisposedException("HeapMemory");
			}

			if (this.IsInitialized)
			{
				//already initialized
				return;
			}

			// Set before allocating; on failure the catch below restores false, and if
			// AllocHGlobal itself threw, Pointer is still zero, so nothing is freed.
			this.IsInitialized = true;
			try
			{
				this.Pointer = Marshal.AllocHGlobal(this.Size);
				GC.AddMemoryPressure(this.Size);
			}
			catch
			{
				// Uses Pointer's conversion to bool, so this is true only for a non-zero address,
				// which is when AllocHGlobal succeeded and AddMemoryPressure then failed.
				if (this.Pointer)
				{
					Marshal.FreeHGlobal(this.Pointer);
				}
				this.Pointer = Pointer.Zero;
				this.IsInitialized = false;
				throw;
			}
		}
		#endregion

		#region HeapMemory.Release()
		public void Release()
		{
			if (this.Disposed)
			{
				throw new ObjectDisposedException("HeapMemory");
			}

			if (!this.IsInitialized)
			{
				//not initialized
				return;
			}

			this.IsInitialized = false;
			// Removes the same amount Initialize added, since Size cannot change while
			// initialized; a second Release returns early above and removes nothing.
			GC.RemoveMemoryPressure(this.Size);

			if (this.Pointer)
			{
				Marshal.FreeHGlobal(this.Pointer);
			}
			this.Pointer = Pointer.Zero;
		}
		#endregion

		#region HeapMemory.Dispose()
		public void Dispose()
		{
			if (!this.Disposed)
			{
				this.Release();
				this.Disposed = true;
			}
		}
		#endregion

		#region HeapMemory.CopyFrom()
		/// <summary>
		/// Reads from the block into buffer: sourceOffset indexes the block and destOffset the
		/// array. With Size 16, sourceOffset 12 and size 4, bytes 12 to 15 are copied; size 5 gives
		/// 17 &gt; 16 and throws for "size".
		/// </summary>
		public void CopyFrom(byte[] buffer, int sourceOffset, int destOffset, int size)
		{
			if (this.Disposed)
			{
				throw new ObjectDisposedException("HeapMemory");
			}

			if (!this.IsInitialized)
			{
				throw new InvalidOperationException();
			}

			//check arguments...
			if (sourceOffset + size > this.Size || size < 1)
			{
				throw new ArgumentOutOfRangeException("size");
			}
			if (sourceOffset < 0)
			{
				throw new ArgumentOutOfRangeException("sourceOffset");
			}
			if (destOffset < 0 || destOffset + size > buffer.Length)
			{
				throw new ArgumentOutOfRangeException("destOffset");
			}

			//copy data
			Marshal.Copy(this.Pointer[sourceOffset, 1], buffer, destOffset, size);
		}
		#endregion

		#region HeapMemory.CopyTo()
		/// <summary>
		/// The reverse of CopyFrom: bytes go from buffer into the block, so here destOffset indexes
		/// the block and sourceOffset the array, and a size below 1 is rejected.
		/// </summary>
		public void CopyTo(byte[] buffer, int sourceOffset, int destOffset, int size)
		{
			if (this.Disposed)
			{
				throw new ObjectDisposedException("HeapMemory");
			}

			if (!this.IsInitialized)
			{
				throw new InvalidOperationException();
			}

			//check arguments...
			if (destOffset + size > this.Size || size < 1)
			{
				throw new ArgumentOutOfRangeException("size");
			}
			if (destOffset < 0)
			{
				throw new ArgumentOutOfRangeException("destOffset");
			}
			if (sourceOffset < 0 || sourceOffset + size > buffer.Length)
			{
				throw new ArgumentOutOfRangeException("sourceOffset");
			}

			//copy data
			Marshal.Copy(buffer, sourceOffset, this.Pointer[destOffset, 1], size);
		}
		#endregion
	}
}
