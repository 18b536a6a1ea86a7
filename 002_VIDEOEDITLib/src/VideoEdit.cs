/*
 * CoClass makes new VideoEdit() create VideoEditClass, joining its dispatch methods and events.
 */
namespace VIDEOEDITLib
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("68F9B425-6EA2-4365-A956-83B5A396EBBF")]
    [CoClass(typeof(VideoEditClass))]
    public interface VideoEdit : _DVideoEdit, _DVideoEditEvents_Event
    {
    }
}
