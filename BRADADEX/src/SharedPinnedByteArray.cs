using System;
using System.Runtime.InteropServices;

namespace BRADADEX
{
    /// <summary>
    /// A byte buffer pinned for the object's whole life, so a Bitmap can use its address
    /// (bitsHandlr) as scan0 and drawing on that Bitmap fills bits directly.
    /// </summary>
    public class SharedPinnedByteArray : IDisposable
    {
        public byte[] bits;
        public IntPtr bitsHandlr;
        private GCHandle handle;

        public SharedPinnedByteArray(int length)
        {
            bits = new byte[length];
            handle = GCHandle.Alloc(bits, GCHandleType.Pinned);
            bitsHandlr = handle.AddrOfPinnedObject();
        }

        public void Dispose()
        {
            if (handle.IsAllocated)
            {
                handle.Free();
            }
            bitsHandlr = IntPtr.Zero;
            GC.SuppressFinalize(this);
        }

        ~SharedPinnedByteArray()
        {
            if (handle.IsAllocated)
            {
                handle.Free();
            }
        }
    }
}
