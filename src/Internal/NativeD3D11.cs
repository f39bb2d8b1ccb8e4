/*
 * Declares two native entry points in d3d11.dll that create Direct3D 11 devices. Both use stdcall
 * and return the HRESULT as a 32-bit int, where a negative value means failure. All arguments are
 * raw pointers, so the caller has to supply memory that stays fixed for the whole call.
 */
using System.Runtime.InteropServices;
using System.Security;
internal static class NativeD3D11
{
    /// <summary>
    /// The three output pointers, device, featureLevel and immediateContext, receive results
    /// written by the native call. featureLevels points to featureLevelCount entries.
    /// </summary>
    [DllImport("d3d11.dll", CallingConvention = CallingConvention.StdCall, EntryPoint = "D3D11CreateDevice")]
    [return: MarshalAs(UnmanagedType.I4)]
    private unsafe static extern int CreateDevice(void* adapter, [MarshalAs(UnmanagedType.I4)] int driverType, void* software, [MarshalAs(UnmanagedType.I4)] int flags, void* featureLevels, [MarshalAs(UnmanagedType.I4)] int featureLevelCount, int sdkVersion, void* device, void* featureLevel, void* immediateContext);

    /// <summary>
    /// Builds an 11-on-12 device from an existing device and an array of commandQueueCount command
    /// queues.
    /// </summary>
    [DllImport("d3d11.dll", CallingConvention = CallingConvention.StdCall, EntryPoint = "D3D11On12CreateDevice")]
    [return: MarshalAs(UnmanagedType.I4)]
    private unsafe static extern int CreateDeviceOn12(void* device, [MarshalAs(UnmanagedType.I4)] int flags, void* featureLevels, [MarshalAs(UnmanagedType.I4)] int featureLevelCount, void* commandQueues, [MarshalAs(UnmanagedType.I4)] int commandQueueCount, int nodeMask, void* outDevice, void* immediateContext, void* featureLevel);
}
