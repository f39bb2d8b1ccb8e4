/*
 * Holds one handle, four ints and six native pointers in a single struct.
 */
using System;
using System.Security;
internal struct PipelineState
{
    public akp Handle;
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
    public IntPtr Pointer1;
    public IntPtr Pointer2;
    public IntPtr Pointer3;
    public IntPtr Pointer4;
    public IntPtr Pointer5;
    public IntPtr Pointer6;
}
