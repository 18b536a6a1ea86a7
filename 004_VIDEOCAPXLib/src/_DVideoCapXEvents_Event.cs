/*
 * An event interface hidden from COM and from type-library browsing.
 */
namespace VIDEOCAPXLib
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DVideoCapXEvents_Event
    {
    }
}
