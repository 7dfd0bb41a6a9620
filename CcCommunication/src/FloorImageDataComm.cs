/*
 * Delegates and two enums for floor image data communication. FloorCommKind separates upload from
 * download, and FloorImageKind has a None member besides its two kinds.
 */
namespace CcCommunication
{
    public delegate void HttpCommDataCommCompletedEventHandler(object sender, HttpCommDataCommCompletedEventArgs e);
    public delegate void HttpCommDataCommErrorEventHandler(object sender, HttpCommDataCommErrorEventArgs e);
    public delegate void HttpCommDataCommAbortedEventHandler(object sender, HttpCommDataCommAbortedEventArgs e);
    public delegate void ReceiveFloorImageDataResponseEventHandler(object obj, ReceiveFloorImageDataResponseEventArgs e);

    public enum FloorCommKind
    {
        Upload,
        Download,
    }

    public enum FloorImageKind
    {
        None,
        LCD,
        AdvancedWeb
    }
}
