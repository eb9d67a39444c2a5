/*
 * Implements the modem's callback interface as a sink that forwards each callback to a delegate
 * held in a public field. By the class summary, _DMMVARIEvents_EventProvider fills in one delegate
 * per sink, and m_dwCookie holds the cookie from Advise so the sink can later be unadvised. Every
 * callback method checks its field for null before calling, so a sink set up for one event ignores
 * the other fourteen. ClassInterfaceType.None lets COM see only _DMMVARIEvents, and FHidden marks
 * the type as one not to be shown in type-library browsers.
 */
namespace MMVARILib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// COM calls this sink for the modem. Each sink carries the delegate of one subscription, set
    /// by _DMMVARIEvents_EventProvider; the other events reach it and are ignored.
    /// </summary>
    [ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _DMMVARIEvents_SinkHelper : MMVARILib._DMMVARIEvents {
        
        /// <summary>
        /// Zero until Advise returns a cookie.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The delegate fields are public so the provider can set them directly; each starts null
        /// and stays null unless assigned.
        /// </summary>
        public _DMMVARIEvents_OnDrawWaveEventHandler m_OnDrawWaveDelegate;

        public _DMMVARIEvents_OnDrawFFTEventHandler m_OnDrawFFTDelegate;

        public _DMMVARIEvents_OnGetTxCharEventHandler m_OnGetTxCharDelegate;

        public _DMMVARIEvents_OnPTTEventHandler m_OnPTTDelegate;

        public _DMMVARIEvents_OnTxStateEventHandler m_OnTxStateDelegate;

        public _DMMVARIEvents_OnPlayBackEventHandler m_OnPlayBackDelegate;

        public _DMMVARIEvents_OnSpeedEventHandler m_OnSpeedDelegate;

        public _DMMVARIEvents_OnClockAdjustEventHandler m_OnClockAdjustDelegate;

        public _DMMVARIEvents_OnTimingEventHandler m_OnTimingDelegate;

        public _DMMVARIEvents_OnTxCarrierEventHandler m_OnTxCarrierDelegate;

        public _DMMVARIEvents_OnRxCarrierEventHandler m_OnRxCarrierDelegate;

        public _DMMVARIEvents_OnNETEventHandler m_OnNETDelegate;

        public _DMMVARIEvents_OnModeEventHandler m_OnModeDelegate;

        public _DMMVARIEvents_OnRxCharEventHandler m_OnRxCharDelegate;

        public _DMMVARIEvents_OnErrorEventHandler m_OnErrorDelegate;
        
        /// <summary>
        /// Without the null check, a callback for an event this sink holds no delegate for would
        /// throw NullReferenceException back into the modem's call.
        /// </summary>
        public void OnDrawWave() {
            if ((this.m_OnDrawWaveDelegate != null)) {
                this.m_OnDrawWaveDelegate();
            }
        }
        
        /// <summary>
        /// The handle is passed on untouched; AxMMVARI wraps it in _DMMVARIEvents_OnDrawFFTEvent.
        /// </summary>
        public void OnDrawFFT(int dwHandle) {
            if ((this.m_OnDrawFFTDelegate != null)) {
                this.m_OnDrawFFTDelegate(dwHandle);
            }
        }
        
        public void OnGetTxChar() {
            if ((this.m_OnGetTxCharDelegate != null)) {
                this.m_OnGetTxCharDelegate();
            }
        }
        
        public void OnPTT(int wTX) {
            if ((this.m_OnPTTDelegate != null)) {
                this.m_OnPTTDelegate(wTX);
            }
        }
        
        public void OnTxState() {
            if ((this.m_OnTxStateDelegate != null)) {
                this.m_OnTxStateDelegate();
            }
        }
        
        public void OnPlayBack() {
            if ((this.m_OnPlayBackDelegate != null)) {
                this.m_OnPlayBackDelegate();
            }
        }
        
        /// <summary>
        /// nIndex names the receiver the speed applies to.
        /// </summary>
        public void OnSpeed(int nIndex, double dblSpeed) {
            if ((this.m_OnSpeedDelegate != null)) {
                this.m_OnSpeedDelegate(nIndex, dblSpeed);
            }
        }
        
        public void OnClockAdjust() {
            if ((this.m_OnClockAdjustDelegate != null)) {
                this.m_OnClockAdjustDelegate();
            }
        }
        
        public void OnTiming() {
            if ((this.m_OnTimingDelegate != null)) {
                this.m_OnTimingDelegate();
            }
        }
        
        public void OnTxCarrier() {
            if ((this.m_OnTxCarrierDelegate != null)) {
                this.m_OnTxCarrierDelegate();
            }
        }
        
        public void OnRxCarrier() {
            if ((this.m_OnRxCarrierDelegate != null)) {
                this.m_OnRxCarrierDelegate();
            }
        }
        
        public void OnNET() {
            if ((this.m_OnNETDelegate != null)) {
                this.m_OnNETDelegate();
            }
        }
        
        public void OnMode(int nIndex, string strMode) {
            if ((this.m_OnModeDelegate != null)) {
                this.m_OnModeDelegate(nIndex, strMode);
            }
        }
        
        /// <summary>
        /// Traced through AxMMVARI: a callback OnRxChar(0, 65) calls the stored lambda with (0,
        /// 65), which raises AxMMVARI.OnRxChar with an event-args object whose nIndex is 0 and
        /// wChar is 65.
        /// </summary>
        public void OnRxChar(int nIndex, int wChar) {
            if ((this.m_OnRxCharDelegate != null)) {
                this.m_OnRxCharDelegate(nIndex, wChar);
            }
        }
        
        public void OnError() {
            if ((this.m_OnErrorDelegate != null)) {
                this.m_OnErrorDelegate();
            }
        }
        
        /// <summary>
        /// The constructor is internal, so only MMVARILib and the AxMMVARILib and Tests assemblies
        /// named in its InternalsVisibleTo attributes can create sinks. The explicit zero and nulls
        /// match the field defaults.
        /// </summary>
        internal _DMMVARIEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_OnDrawWaveDelegate = null;
            this.m_OnDrawFFTDelegate = null;
            this.m_OnGetTxCharDelegate = null;
            this.m_OnPTTDelegate = null;
            this.m_OnTxStateDelegate = null;
            this.m_OnPlayBackDelegate = null;
            this.m_OnSpeedDelegate = null;
            this.m_OnClockAdjustDelegate = null;
            this.m_OnTimingDelegate = null;
            this.m_OnTxCarrierDelegate = null;
            this.m_OnRxCarrierDelegate = null;
            this.m_OnNETDelegate = null;
            this.m_OnModeDelegate = null;
            this.m_OnRxCharDelegate = null;
            this.m_OnErrorDelegate = null;
        }
    }
}
