/*
 * Receives mouse-event callbacks through the _DXMMVLvlEvents interface and forwards each one as an
 * event on the owning AxXMMVLvl wrapper. Every handler wraps its short level argument in a
 * matching event-args object and calls the parent's corresponding Raise method.
 */
using System.Runtime.InteropServices;

namespace AxMMVARILib
{
    /// <summary>
    /// ClassInterfaceType.None means no class interface is generated, so COM sees only the
    /// implemented _DXMMVLvlEvents interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxXMMVLvlEventMulticaster : MMVARILib._DXMMVLvlEvents
    {

        /// <summary>
        /// Set once by the constructor; every callback routes through it.
        /// </summary>
        private AxXMMVLvl parent;

        public AxXMMVLvlEventMulticaster(AxXMMVLvl parent)
        {
            this.parent = parent;
        }

        public virtual void OnLMouseDown(short level)
        {
            _DXMMVLvlEvents_OnLMouseDownEvent e = new _DXMMVLvlEvents_OnLMouseDownEvent(level);
            // The parent, not this multicaster, is passed as sender, so subscribers see the
            // wrapper control.
            parent.RaiseOnOnLMouseDown(parent, e);
        }

        public virtual void OnLMouseUp(short level)
        {
            _DXMMVLvlEvents_OnLMouseUpEvent e = new _DXMMVLvlEvents_OnLMouseUpEvent(level);
            parent.RaiseOnOnLMouseUp(parent, e);
        }

        public virtual void OnLMouseMove(short level)
        {
            _DXMMVLvlEvents_OnLMouseMoveEvent e = new _DXMMVLvlEvents_OnLMouseMoveEvent(level);
            parent.RaiseOnOnLMouseMove(parent, e);
        }

        public virtual void OnRMouseDown(short level)
        {
            _DXMMVLvlEvents_OnRMouseDownEvent e = new _DXMMVLvlEvents_OnRMouseDownEvent(level);
            parent.RaiseOnOnRMouseDown(parent, e);
        }

        public virtual void OnRMouseUp(short level)
        {
            _DXMMVLvlEvents_OnRMouseUpEvent e = new _DXMMVLvlEvents_OnRMouseUpEvent(level);
            parent.RaiseOnOnRMouseUp(parent, e);
        }

        public virtual void OnRMouseMove(short level)
        {
            _DXMMVLvlEvents_OnRMouseMoveEvent e = new _DXMMVLvlEvents_OnRMouseMoveEvent(level);
            parent.RaiseOnOnRMouseMove(parent, e);
        }

    }
}
