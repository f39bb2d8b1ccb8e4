/*
 * Wraps a native pointer in this handle type, and returns a pointer obtained from the inherited
 * GetNativePointer.
 */
using System;
using System.Runtime.InteropServices;

[Guid("3C9C5B51-995D-48d1-9B8D-FA5CAEDED65C")]
internal sealed partial class ComObjectHandle : ComObjectBase
{
	public ComObjectHandle(IntPtr handle) : base(handle)
	{
	}

	public static explicit operator ComObjectHandle(IntPtr handle)
	{
		// A zero pointer casts to null instead of a handle, so callers must null-check the result.
		if (handle != IntPtr.Zero)
		{
			return new ComObjectHandle(handle);
		}
		return null;
	}

	public IntPtr GetPointer()
	{
		IntPtr pointer;
		GetNativePointer(out pointer);
		return pointer;
	}
}
