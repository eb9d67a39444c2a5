/*
 * Forwards the two parameterless callbacks of _DXMMVBtnEvents to delegates. Each method invokes
 * its delegate only when one is set, so a call with no delegate does nothing. The internal
 * constructor starts with cookie 0 and both delegates null.
 */
namespace MMVARILib {
    using System.Runtime.InteropServices;


    [ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _DXMMVBtnEvents_SinkHelper : MMVARILib._DXMMVBtnEvents {
        
        public int m_dwCookie;

        public _DXMMVBtnEvents_OnLButtonClickEventHandler m_OnLButtonClickDelegate;

        public _DXMMVBtnEvents_OnRButtonClickEventHandler m_OnRButtonClickDelegate;

        public void OnLButtonClick() {
            if ((this.m_OnLButtonClickDelegate != null)) {
                this.m_OnLButtonClickDelegate();
            }
        }
        
        public void OnRButtonClick() {
            if ((this.m_OnRButtonClickDelegate != null)) {
                this.m_OnRButtonClickDelegate();
            }
        }
        
        internal _DXMMVBtnEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_OnLButtonClickDelegate = null;
            this.m_OnRButtonClickDelegate = null;
        }
    }
}
