/*
 * Hosts an MMVARI level meter in a Windows Forms control and turns the meter's callbacks into six
 * .NET mouse events. The constructor turns on double buffering and attaches the meter to this
 * control. It then uses the meter's IConnectionPointContainer to find the connection point for
 * _DXMMVLvlEvents, advises a multicaster on it and keeps the cookie. The internal Raise methods
 * are the entry points that raise the .NET events, and Dispose unadvises with the stored cookie.
 * Draw passes a modem handle and a receiver index straight to the meter.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace AxMMVARILib
{
    /// <summary>
    /// Each handler gets a sender and an event-args object holding the meter's level argument as a
    /// short.
    /// </summary>
    public delegate void _DXMMVLvlEvents_OnLMouseDownEventHandler(object sender, _DXMMVLvlEvents_OnLMouseDownEvent e);
    public delegate void _DXMMVLvlEvents_OnLMouseUpEventHandler(object sender, _DXMMVLvlEvents_OnLMouseUpEvent e);
    public delegate void _DXMMVLvlEvents_OnLMouseMoveEventHandler(object sender, _DXMMVLvlEvents_OnLMouseMoveEvent e);
    public delegate void _DXMMVLvlEvents_OnRMouseDownEventHandler(object sender, _DXMMVLvlEvents_OnRMouseDownEvent e);
    public delegate void _DXMMVLvlEvents_OnRMouseUpEventHandler(object sender, _DXMMVLvlEvents_OnRMouseUpEvent e);
    public delegate void _DXMMVLvlEvents_OnRMouseMoveEventHandler(object sender, _DXMMVLvlEvents_OnRMouseMoveEvent e);

    public class _DXMMVLvlEvents_OnLMouseDownEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnLMouseDownEvent(short level)
        {
            this.level = level;
        }
    }

    public class _DXMMVLvlEvents_OnLMouseUpEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnLMouseUpEvent(short level)
        {
            this.level = level;
        }
    }

    public class _DXMMVLvlEvents_OnLMouseMoveEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnLMouseMoveEvent(short level)
        {
            this.level = level;
        }
    }

    public class _DXMMVLvlEvents_OnRMouseDownEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnRMouseDownEvent(short level)
        {
            this.level = level;
        }
    }

    public class _DXMMVLvlEvents_OnRMouseUpEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnRMouseUpEvent(short level)
        {
            this.level = level;
        }
    }

    public class _DXMMVLvlEvents_OnRMouseMoveEvent
    {
        public short level;

        public _DXMMVLvlEvents_OnRMouseMoveEvent(short level)
        {
            this.level = level;
        }
    }

    /// <summary>
    /// Windows Forms control holding an MMVARI level meter, which draws in it. Its members pass
    /// through to the meter, whose events come back through AxXMMVLvlEventMulticaster.
    /// </summary>
    public class AxXMMVLvl : Control, ISupportInitialize
    {
        private MMVARILib._DXMMVLvl ocx;
        private IConnectionPoint connectionPoint;
        private int cookie;

        public event _DXMMVLvlEvents_OnLMouseDownEventHandler OnLMouseDown;
        public event _DXMMVLvlEvents_OnLMouseUpEventHandler OnLMouseUp;
        public event _DXMMVLvlEvents_OnLMouseMoveEventHandler OnLMouseMove;
        public event _DXMMVLvlEvents_OnRMouseDownEventHandler OnRMouseDown;
        public event _DXMMVLvlEvents_OnRMouseUpEventHandler OnRMouseUp;
        public event _DXMMVLvlEvents_OnRMouseMoveEventHandler OnRMouseMove;

        public AxXMMVLvl()
        {
            // This makes the control paint through an off-screen buffer.
            DoubleBuffered = true;
            MMVARI.Level level = new MMVARI.Level();
            // Attaching gives the meter this control to draw in; ocx then holds the meter under
            // its interface type for the pass-through members.
            level.Attach(this);
            ocx = level;
            // typeof(...).GUID reads the Guid attribute on _DXMMVLvlEvents, so the lookup asks the
            // meter for that exact interface ID.
            Guid iid = typeof(MMVARILib._DXMMVLvlEvents).GUID;
            ((IConnectionPointContainer)ocx).FindConnectionPoint(ref iid, out connectionPoint);
            // The cookie returned by Advise is the only handle for undoing this subscription, so
            // it is kept for Dispose.
            connectionPoint.Advise(new AxXMMVLvlEventMulticaster(this), out cookie);
        }

        /// <summary>
        /// The persisted state of the control; it holds nothing the meter reads.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        /// <summary>
        /// dwHandle is the value of AxMMVARI.dwHandle, and nIndex picks the receiver, 0 being the
        /// main one.
        /// </summary>
        public void Draw(int dwHandle, int nIndex)
        {
            ocx.Draw(dwHandle, nIndex);
        }

        /// <summary>
        /// The sender arrives already chosen; when no handler is attached the event is dropped.
        /// </summary>
        internal void RaiseOnOnLMouseDown(object sender, _DXMMVLvlEvents_OnLMouseDownEvent e)
        {
            OnLMouseDown?.Invoke(sender, e);
        }

        internal void RaiseOnOnLMouseUp(object sender, _DXMMVLvlEvents_OnLMouseUpEvent e)
        {
            OnLMouseUp?.Invoke(sender, e);
        }

        internal void RaiseOnOnLMouseMove(object sender, _DXMMVLvlEvents_OnLMouseMoveEvent e)
        {
            OnLMouseMove?.Invoke(sender, e);
        }

        internal void RaiseOnOnRMouseDown(object sender, _DXMMVLvlEvents_OnRMouseDownEvent e)
        {
            OnRMouseDown?.Invoke(sender, e);
        }

        internal void RaiseOnOnRMouseUp(object sender, _DXMMVLvlEvents_OnRMouseUpEvent e)
        {
            OnRMouseUp?.Invoke(sender, e);
        }

        internal void RaiseOnOnRMouseMove(object sender, _DXMMVLvlEvents_OnRMouseMoveEvent e)
        {
            OnRMouseMove?.Invoke(sender, e);
        }

        protected override void Dispose(bool disposing)
        {
            // The multicaster is unadvised only on an explicit Dispose, after which the meter's
            // mouse callbacks no longer reach this control. The meter object itself is not
            // disposed here.
            if (disposing)
                connectionPoint.Unadvise(cookie);
            base.Dispose(disposing);
        }
    }
}
