/*
 * Holds state, sampling, kind, a count, a raw pointer, a handle, a mode and options.
 */
using System;
public struct PipelineDescription
{
    public su State;
    public SampleDescription Sample;
    public ps Kind;
    public int Count;
    public IntPtr Pointer;
    public akp Handle;
    public app Mode;
    public ni Options;
}
