/*
 * Hosts an MMVARI view in a Windows Forms control and turns its one callback, a right-button press
 * that reports a frequency, into a .NET event. The constructor attaches the view, finds the
 * connection point for _DXMMVViewEvents and advises an AxXMMVViewEventMulticaster, which calls
 * back into the control. Dispose unadvises with the stored cookie.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace AxMMVARILib
{
    public delegate void _DXMMVViewEvents_OnRMouseDownEventHandler(object sender, _DXMMVViewEvents_OnRMouseDownEvent e);

    public class _DXMMVViewEvents_OnRMouseDownEvent
    {
        public int wFreq;

        public _DXMMVViewEvents_OnRMouseDownEvent(int wFreq)
        {
            this.wFreq = wFreq;
        }
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the _DXMMVViewEvents interface this class
    /// implements, which is the one the connection point calls.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxXMMVViewEventMulticaster : MMVARILib._DXMMVViewEvents
    {
        private AxXMMVView parent;

        public AxXMMVViewEventMulticaster(AxXMMVView parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Wraps the frequency in an event-args object and raises it with the control as sender, so
        /// handlers see the AxXMMVView and not the multicaster.
        /// </summary>
        public virtual void OnRMouseDown(int wFreq)
        {
            _DXMMVViewEvents_OnRMouseDownEvent e = new _DXMMVViewEvents_OnRMouseDownEvent(wFreq);
            parent.RaiseOnOnRMouseDown(parent, e);
        }
    }

    /// <summary>
    /// Windows Forms control holding an MMVARI view, which draws in it. Its members pass through
    /// to the view, whose events come back through AxXMMVViewEventMulticaster.
    /// </summary>
    public class AxXMMVView : Control, ISupportInitialize
    {
        private MMVARILib._DXMMVView ocx;
        private IConnectionPoint connectionPoint;
        private int cookie;

        public event _DXMMVViewEvents_OnRMouseDownEventHandler OnRMouseDown;

        public AxXMMVView()
        {
            DoubleBuffered = true;
            MMVARI.View view = new MMVARI.View();
            view.Attach(this);
            ocx = view;
            Guid iid = typeof(MMVARILib._DXMMVViewEvents).GUID;
            ((IConnectionPointContainer)ocx).FindConnectionPoint(ref iid, out connectionPoint);
            // Advise gets a new multicaster bound to this control; the returned cookie is kept so
            // Dispose can unadvise it.
            connectionPoint.Advise(new AxXMMVViewEventMulticaster(this), out cookie);
        }

        /// <summary>
        /// The persisted state of the control; it holds nothing the view reads.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        public int wType
        {
            get { return ocx.wType; }
            set { ocx.wType = value; }
        }

        public int dwFreqHz
        {
            get { return ocx.dwFreqHz; }
            set { ocx.dwFreqHz = value; }
        }

        public int wWidthFreq
        {
            get { return ocx.wWidthFreq; }
            set { ocx.wWidthFreq = value; }
        }

        public int wBaseFreq
        {
            get { return ocx.wBaseFreq; }
            set { ocx.wBaseFreq = value; }
        }

        public int wCursorFreq
        {
            get { return ocx.wCursorFreq; }
            set { ocx.wCursorFreq = value; }
        }

        public IndexedProperty<Color> WaterPalette
        {
            // Read-only. get_WaterPalette returns an OLE colour laid out as 0x00BBGGRR; for
            // example, 0x0000FF converts to red 255, green 0, blue 0.
            get { return new IndexedProperty<Color>(i => ColorTranslator.FromOle(ocx.get_WaterPalette(i)), null); }
        }

        /// <summary>
        /// dwHandle is AxMMVARI.dwHandle; the receiver-specific drawings also take the receiver
        /// index.
        /// </summary>
        public void Draw(int dwHandle)
        {
            ocx.Draw(dwHandle);
        }

        public void DrawSmallWater(int dwHandle, int nIndex)
        {
            ocx.DrawSmallWater(dwHandle, nIndex);
        }

        public void DrawFreqErr(int dwHandle, int nIndex)
        {
            ocx.DrawFreqErr(dwHandle, nIndex);
        }

        internal void RaiseOnOnRMouseDown(object sender, _DXMMVViewEvents_OnRMouseDownEvent e)
        {
            OnRMouseDown?.Invoke(sender, e);
        }

        protected override void Dispose(bool disposing)
        {
            // Unadvising stops the view's right-button callbacks from reaching this control; the
            // view itself is not disposed here.
            if (disposing)
                connectionPoint.Unadvise(cookie);
            base.Dispose(disposing);
        }
    }
}
