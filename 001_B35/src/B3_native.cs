namespace B3Nem
{
    // The native handle FileAccess points to; it is only ever held as a pointer, never read.
    public struct B3_native
    {
    }
}
