/*
 * Hosts the MMVARI modem object in a Windows Forms control, in the shape that designer-generated
 * form code expects. The constructor creates the modem, wraps it in an event provider and
 * subscribes one lambda to each of five modem events. Each lambda packs the event's arguments into
 * an event-args object and raises the matching .NET event, with this control as sender. Plain
 * properties read and write the modem directly, and indexed properties are returned as
 * IndexedProperty wrappers bound to the modem's get_ and set_ methods. Dispose tears down the
 * provider first and then the modem.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMMVARILib
{
    /// <summary>
    /// Unlike the modem's delegates of the same names in MMVARILib, these take a sender and an
    /// event-args object, so form code subscribes in the usual Windows Forms way.
    /// </summary>
    public delegate void _DMMVARIEvents_OnDrawFFTEventHandler(object sender, _DMMVARIEvents_OnDrawFFTEvent e);
    public delegate void _DMMVARIEvents_OnPTTEventHandler(object sender, _DMMVARIEvents_OnPTTEvent e);
    public delegate void _DMMVARIEvents_OnSpeedEventHandler(object sender, _DMMVARIEvents_OnSpeedEvent e);
    public delegate void _DMMVARIEvents_OnModeEventHandler(object sender, _DMMVARIEvents_OnModeEvent e);
    public delegate void _DMMVARIEvents_OnRxCharEventHandler(object sender, _DMMVARIEvents_OnRxCharEvent e);

    public class _DMMVARIEvents_OnDrawFFTEvent
    {
        public int dwHandle;

        public _DMMVARIEvents_OnDrawFFTEvent(int dwHandle)
        {
            this.dwHandle = dwHandle;
        }
    }

    public class _DMMVARIEvents_OnPTTEvent
    {
        public int wTX;

        public _DMMVARIEvents_OnPTTEvent(int wTX)
        {
            this.wTX = wTX;
        }
    }

    public class _DMMVARIEvents_OnSpeedEvent
    {
        public int nIndex;
        public double dblSpeed;

        public _DMMVARIEvents_OnSpeedEvent(int nIndex, double dblSpeed)
        {
            this.nIndex = nIndex;
            this.dblSpeed = dblSpeed;
        }
    }

    public class _DMMVARIEvents_OnModeEvent
    {
        public int nIndex;
        public string strMode;

        public _DMMVARIEvents_OnModeEvent(int nIndex, string strMode)
        {
            this.nIndex = nIndex;
            this.strMode = strMode;
        }
    }

    public class _DMMVARIEvents_OnRxCharEvent
    {
        public int nIndex;
        public int wChar;

        public _DMMVARIEvents_OnRxCharEvent(int nIndex, int wChar)
        {
            this.nIndex = nIndex;
            this.wChar = wChar;
        }
    }

    /// <summary>
    /// An indexed property of a control: Visual Basic reads and assigns it as Control.Name(index).
    /// </summary>
    public class IndexedProperty<T>
    {
        private readonly Func<int, T> getter;
        private readonly Action<int, T> setter;

        /// <summary>
        /// Either delegate may be null. AxMMVARI passes null as the setter for read-only
        /// properties, and assigning through the indexer then calls a null delegate and throws
        /// NullReferenceException.
        /// </summary>
        public IndexedProperty(Func<int, T> getter, Action<int, T> setter)
        {
            this.getter = getter;
            this.setter = setter;
        }

        public T this[int nIndex]
        {
            // Nothing is cached: each read calls the getter, so the value comes from the modem at
            // the moment of indexing.
            get { return getter(nIndex); }
            set { setter(nIndex, value); }
        }
    }

    /// <summary>
    /// Windows Forms control holding the MMVARI modem. Its members pass through to the modem, and
    /// the modem's events, received through the event provider, are raised as .NET events.
    /// </summary>
    public class AxMMVARI : Control, ISupportInitialize
    {
        private MMVARILib._DMMVARI ocx;
        private MMVARILib._DMMVARIEvents_EventProvider events;

        public event _DMMVARIEvents_OnDrawFFTEventHandler OnDrawFFT;
        public event _DMMVARIEvents_OnPTTEventHandler OnPTT;
        public event _DMMVARIEvents_OnSpeedEventHandler OnSpeed;
        public event _DMMVARIEvents_OnModeEventHandler OnMode;
        public event _DMMVARIEvents_OnRxCharEventHandler OnRxChar;

        public AxMMVARI()
        {
            ocx = new MMVARI.Modem();
            events = new MMVARILib._DMMVARIEvents_EventProvider(ocx);
            // Only OnDrawFFT, OnPTT, OnSpeed, OnMode and OnRxChar are forwarded; the modem's other
            // ten events get no subscription here. The lambdas read the .NET event field when the
            // modem calls back, so handlers added after construction still receive events. When no
            // handler is attached, the null-conditional call drops the event.
            events.add_OnDrawFFT(dwHandle => OnDrawFFT?.Invoke(this, new _DMMVARIEvents_OnDrawFFTEvent(dwHandle)));
            events.add_OnPTT(wTX => OnPTT?.Invoke(this, new _DMMVARIEvents_OnPTTEvent(wTX)));
            events.add_OnSpeed((nIndex, dblSpeed) => OnSpeed?.Invoke(this, new _DMMVARIEvents_OnSpeedEvent(nIndex, dblSpeed)));
            events.add_OnMode((nIndex, strMode) => OnMode?.Invoke(this, new _DMMVARIEvents_OnModeEvent(nIndex, strMode)));
            events.add_OnRxChar((nIndex, wChar) => OnRxChar?.Invoke(this, new _DMMVARIEvents_OnRxCharEvent(nIndex, wChar)));
        }

        /// <summary>
        /// The persisted state of the control; it holds nothing the modem reads.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        /// <summary>
        /// Returns the modem itself, typed as object; callers cast it to _DMMVARI to reach it
        /// directly.
        /// </summary>
        public object GetOcx()
        {
            return ocx;
        }

        /// <summary>
        /// Both are empty, so properties set between BeginInit and EndInit reach the modem at once
        /// rather than being held back.
        /// </summary>
        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        /// <summary>
        /// AxXMMVView.Draw and AxXMMVLvl.Draw take this number to pick which modem to draw;
        /// OnDrawFFT also carries a handle.
        /// </summary>
        public int dwHandle
        {
            get { return ocx.dwHandle; }
        }

        public string strVersion
        {
            get { return ocx.strVersion; }
        }

        public int wModeMax
        {
            get { return ocx.wModeMax; }
        }

        /// <summary>
        /// Read-only: no setter is given. Each get builds a new wrapper, so a wrapper that is
        /// stored and indexed later still reads current values.
        /// </summary>
        public IndexedProperty<string> strModeList
        {
            get { return new IndexedProperty<string>(ocx.get_strModeList, null); }
        }

        /// <summary>
        /// Index 0 addresses the main receiver; for example, strMode[0] = value calls
        /// set_strMode(0, value).
        /// </summary>
        public IndexedProperty<string> strMode
        {
            get { return new IndexedProperty<string>(ocx.get_strMode, ocx.set_strMode); }
        }

        public IndexedProperty<double> dblSpeed
        {
            get { return new IndexedProperty<double>(ocx.get_dblSpeed, ocx.set_dblSpeed); }
        }

        public IndexedProperty<int> wRxCarrier
        {
            get { return new IndexedProperty<int>(ocx.get_wRxCarrier, ocx.set_wRxCarrier); }
        }

        public IndexedProperty<int> wRxCenter
        {
            get { return new IndexedProperty<int>(ocx.get_wRxCenter, null); }
        }

        public IndexedProperty<bool> bRxEnabled
        {
            get { return new IndexedProperty<bool>(ocx.get_bRxEnabled, ocx.set_bRxEnabled); }
        }

        public IndexedProperty<bool> bAFC
        {
            get { return new IndexedProperty<bool>(ocx.get_bAFC, ocx.set_bAFC); }
        }

        public IndexedProperty<int> wSN
        {
            get { return new IndexedProperty<int>(ocx.get_wSN, null); }
        }

        /// <summary>
        /// Plain properties go straight to the modem with no checks; any range or validity rules
        /// belong to the modem.
        /// </summary>
        public int wTxCarrier
        {
            get { return ocx.wTxCarrier; }
            set { ocx.wTxCarrier = value; }
        }

        public bool bTX
        {
            get { return ocx.bTX; }
            set { ocx.bTX = value; }
        }

        public bool bNET
        {
            get { return ocx.bNET; }
            set { ocx.bNET = value; }
        }

        public int wBufferCount
        {
            get { return ocx.wBufferCount; }
            set { ocx.wBufferCount = value; }
        }

        public int wModGain
        {
            get { return ocx.wModGain; }
            set { ocx.wModGain = value; }
        }

        public int wCWSpeed
        {
            get { return ocx.wCWSpeed; }
            set { ocx.wCWSpeed = value; }
        }

        public int wFFTType
        {
            get { return ocx.wFFTType; }
            set { ocx.wFFTType = value; }
        }

        public double dblSampleFreq
        {
            get { return ocx.dblSampleFreq; }
            set { ocx.dblSampleFreq = value; }
        }

        public double dblRTTYShift
        {
            get { return ocx.dblRTTYShift; }
            set { ocx.dblRTTYShift = value; }
        }

        public string strPTTPort
        {
            get { return ocx.strPTTPort; }
            set { ocx.strPTTPort = value; }
        }

        public void SendChar(int wChar)
        {
            ocx.SendChar(wChar);
        }

        public void SendCWID(string strID)
        {
            ocx.SendCWID(strID);
        }

        public void CreateCustomFilterByKW(int nType, int nTaps, double dblFreqLow, double dblFreqHigh, double dblAtt)
        {
            ocx.CreateCustomFilterByKW(nType, nTaps, dblFreqLow, dblFreqHigh, dblAtt);
        }

        public void DeleteCustomFilter()
        {
            ocx.DeleteCustomFilter();
        }

        public void SetClockAdjust(double dblOffset, double dblSampleFreq)
        {
            ocx.SetClockAdjust(dblOffset, dblSampleFreq);
        }

        protected override void Dispose(bool disposing)
        {
            // Only an explicit Dispose releases the provider and the modem; on the finalizer path
            // (disposing false) neither is touched. The provider goes first, so its subscriptions
            // end while the modem still exists.
            if (disposing)
            {
                events.Dispose();
                ((IDisposable)ocx).Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
