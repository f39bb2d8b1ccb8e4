// Stand-ins for the renderer's internal types that the Direct3D 11 records of src/Internal name and
// that exist nowhere in the source (the records belong to the Eyeshot renderer, which is not rebuilt).
// Plain declarations with only the members the records use, so that the part compiles; nothing runs them.
using System;

// Enumerations of the Direct3D 11 descriptions (format, usage, flags, dimensions, blend settings).
public enum DxgiFormat { }
public enum ResourceUsage { }
public enum BindFlags { }
public enum CpuAccessFlags { }
public enum ResourceMiscFlags { }
public enum aru { }
public enum nh { }
public enum tz { }
public enum ahp { }
public enum ajm { }
public enum kh { }
public enum fi { }
public enum wl { }
public enum dr { }
public enum pp { }
public enum ps { }
public enum app { }
public enum ni { }
public enum gr { }

// Records and handles that the records hold as fields.
public struct aao { }
public struct aas { }
public struct aba { }
public struct abz { }
public struct ado { }
public struct aei { }
public struct aez { }
public struct agt { }
public struct ahi { }
public struct ajh { }
public struct ajq { }
public struct akp { }
public struct ano { }
public struct aox { }
public struct arp { }
public struct asc { }
public struct aw { }
public struct bb { }
public struct da { }
public struct es { }
public struct hf { }
public struct hy { }
public struct iu { }
public struct kc { }
public struct SampleDescription { }
public struct lo { }
public struct sc { }
public struct sf { }
public struct sl { }
public struct su { }
public struct tg { }
public struct tx { }
public struct wo { }
public struct xa { }
public struct xc { }
public struct yf { }
public struct yo { }
public struct zo { }
public struct zw { }

// Layouts of a buffer description.
public static class pe
{
    public struct pf { }
    public struct pk { }
    public struct pi { }
    public struct pg { }
}

// Device, context and stream types that the callback interfaces pass along.
public class jl { }
public class hm { }
public class vd { }
public class xl { }
public class el { }
public class mt { }
public interface lr { }

// Names the implementing type of an interface.
[AttributeUsage(AttributeTargets.Interface)]
public sealed class btAttribute : Attribute
{
    public btAttribute(Type type) { }
}

// Base of the COM object handles: holds the native pointer.
public abstract class ComObjectBase
{
    private readonly IntPtr handle;

    protected ComObjectBase(IntPtr handle) { this.handle = handle; }

    protected void GetNativePointer(out IntPtr pointer) { pointer = handle; }
}

public interface IInteropInterface { }
public interface IInteropInterfaceXy { }

// Base of the interop pointer wrappers: holds the native pointer of a T interface.
public abstract class InteropPointerBase<T>
{
    protected InteropPointerBase(IntPtr pointer) { Pointer = pointer; }

    public IntPtr Pointer { get; }
}

// The renderer's context and vertex-buffer parameters handed to a render callback.
public abstract class RenderContextBase { }
public class VBOParams { }

// The renderer's table of hidden strings, looked up by number. Its text is not decoded or replaced
// here (house rule), so a lookup fails plainly.
internal static class ResourceStrings
{
    public static string auy(int id)
    {
        throw new NotSupportedException("The renderer's hidden string " + id + " is not available in this stand-in.");
    }
}
