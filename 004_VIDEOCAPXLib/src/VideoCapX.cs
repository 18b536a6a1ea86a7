/*
 * CoClass makes new VideoCapX() create VideoCapXClass, joining its dispatch methods and events.
 */
namespace VIDEOCAPXLib
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("912FB005-DD9A-11D3-BD8D-DAAFCB8D9378")]
    [CoClass(typeof(VideoCapXClass))]
    public interface VideoCapX : _DVideoCapX, _DVideoCapXEvents_Event
    {
    }
}
