/*
 * Reads single UTF-16 code units from managed strings by copying each string to unmanaged memory,
 * indexing the copy through Module.e and then freeing it. The Value property builds its string
 * from the pointer Module.d returns for the ntv handle. Module also declares unmanaged entry
 * points and small pointer helpers that take that handle.
 */
using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace B35
{
    public class FileAccess
    {
        private unsafe B3Nem.B3_native* ntv;
        private bool _EOF;
        private string _Value;
        public unsafe int ToAsc(string Mystr, int ctr)
        {
            int result = 0;
            // The copy is UTF-16 with a closing zero, so ctr is a zero-based code-unit
            // index and ctr equal to the length gives 0.
            IntPtr MyData = Marshal.StringToHGlobalUni(Mystr);
            try
            {
                // Module.e indexes the buffer with no bounds check, so ctr must lie between 0 and
                // the length; for "AB" and ctr 1 the result is 66.
                result = Module.e(ntv, ((UInt16*)MyData.ToPointer()), ctr);
            }
            finally
            {
                // Freeing in finally releases the unmanaged copy even when the read throws.
                Marshal.FreeHGlobal(MyData);
            }
            return result;
        }
        public unsafe string Value
        {
            get
            {
                // Each get rebuilds _Value from the native pointer, replacing anything stored
                // through the setter.
                _Value = (new String((char*)Module.d(ntv)));
                return _Value;
            }
            set
            {
                _Value = value;
            }
        }

    }
    internal unsafe class Module
    {
        [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
        public static extern void* @new(uint p0);
        [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
        public static extern void delete(void* p0);
        [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig), SuppressUnmanagedCodeSecurity]
        public static extern int g(void* p0, uint p1, void* p2);
        public static unsafe B3Nem.B3_native* c(B3Nem.B3_native* h)
        {
            return h;
        }
        public static unsafe UInt16* d(B3Nem.B3_native* h)
        {
            UInt16* result = default(UInt16*);
            return result;
        }
        public static unsafe int e(B3Nem.B3_native* h, UInt16* Data, int mctr)
        {
            int result = 0;
            result = Data[mctr];
            return result;
        }
        public static unsafe UInt16* f(B3Nem.B3_native* h, UInt16* Data, int mctr)
        {
            // The cast keeps only the low 16 bits, so mctr 65537 stores 1.
            Data[0] = (UInt16)((mctr));
            return Data;
        }
    }
}
