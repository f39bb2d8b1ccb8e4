/*
 * Gives IInteropInterfaceXy the same wrapping as the other wrapper: a raw pointer goes to the
 * generic base constructor, directly or through an explicit cast.
 */
using System;
using System.Runtime.InteropServices;

[Guid("c0bfa96c-e089-44fb-8eaf-26f8796190da")]
public sealed class InteropPointerWrapperXy : InteropPointerBase<IInteropInterfaceXy>
    {
        public InteropPointerWrapperXy(IntPtr kPpv) : base(kPpv)
        {
        }
        
        public static explicit operator InteropPointerWrapperXy(IntPtr kPpv)
        {
            // Casting IntPtr.Zero produces null rather than a wrapper around an empty pointer.
            if (kPpv == IntPtr.Zero)
            {
                return null;
            }
            return new InteropPointerWrapperXy(kPpv);
        }
    }
