/*
 * Relays the single ImgChanged event call to m_ImgChangedDelegate when one is set and ignores it
 * otherwise; m_dwCookie starts at 0 and is not written in this class.
 */
namespace IMActX8
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _IImageControlImgChanged_SinkHelper : _IImageControlImgChanged
    {
        public _IImageControlImgChanged_ImgChangedEventHandler m_ImgChangedDelegate = null;
        public int m_dwCookie = 0;
        internal _IImageControlImgChanged_SinkHelper()
        {
        }
        public void ImgChanged()
        {
            if (this.m_ImgChangedDelegate != null)
            {
                this.m_ImgChangedDelegate();
            }
        }
    }
}
