/*
 * CoClass makes new WMVProfiles() create WMVProfilesClass behind the IWMVProfiles members.
 */
namespace VIDEOEDITLib
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("DC6678E2-32B9-46CC-9870-BA1B572B8A23")]
    [CoClass(typeof(WMVProfilesClass))]
    public interface WMVProfiles : IWMVProfiles
    {
    }
}
