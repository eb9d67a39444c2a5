/*
 * Declares the contracts between the wrapper controls and the modem, view and level objects. For
 * each control there is one interface for its properties and methods and one for the callbacks it
 * makes. Delegates and a subscription interface let the modem's callbacks become .NET
 * subscriptions. Indexed properties appear as get_/set_ method pairs, and one with only a get_
 * method is read-only. The Guid attributes on the callback interfaces give the IDs that the view
 * and level controls read with typeof(...).GUID when they look up a connection point.
 */
namespace MMVARILib {
    using System.Runtime.InteropServices;


    /// <summary>
    /// The modem control. An indexed property X(nIndex) appears as the get_X and set_X methods;
    /// nIndex is the receiver (0 is the main one) or, for strModeList, the position in the list.
    /// </summary>
    public interface _DMMVARI {
        /// <summary>
        /// AxMMVARI exposes this value, and the view and level Draw methods take it to pick which
        /// modem to draw.
        /// </summary>
        int dwHandle { get; }
        string strVersion { get; }
        int wModeMax { get; }
        string get_strModeList(int nIndex);
        string get_strMode(int nIndex);
        void set_strMode(int nIndex, string value);
        double get_dblSpeed(int nIndex);
        void set_dblSpeed(int nIndex, double value);
        int get_wRxCarrier(int nIndex);
        void set_wRxCarrier(int nIndex, int value);
        /// <summary>
        /// Read-only per receiver, as is get_wSN; AxMMVARI wraps both with no setter.
        /// </summary>
        int get_wRxCenter(int nIndex);
        bool get_bRxEnabled(int nIndex);
        void set_bRxEnabled(int nIndex, bool value);
        bool get_bAFC(int nIndex);
        void set_bAFC(int nIndex, bool value);
        int get_wSN(int nIndex);
        /// <summary>
        /// The members from here on take no receiver index.
        /// </summary>
        int wTxCarrier { get; set; }
        bool bTX { get; set; }
        bool bNET { get; set; }
        int wBufferCount { get; set; }
        int wModGain { get; set; }
        int wCWSpeed { get; set; }
        int wFFTType { get; set; }
        double dblSampleFreq { get; set; }
        double dblRTTYShift { get; set; }
        string strPTTPort { get; set; }
        void SendChar(int wChar);
        void SendCWID(string strID);
        void CreateCustomFilterByKW(int nType, int nTaps, double dblFreqLow, double dblFreqHigh, double dblAtt);
        void DeleteCustomFilter();
        void SetClockAdjust(double dblOffset, double dblSampleFreq);
    }

    /// <summary>
    /// The view control: spectrum, waterfall and frequency-error bar of the modem that dwHandle
    /// names. WaterPalette colours are OLE colours.
    /// </summary>
    public interface _DXMMVView {
        int wType { get; set; }
        int dwFreqHz { get; set; }
        int wWidthFreq { get; set; }
        int wBaseFreq { get; set; }
        int wCursorFreq { get; set; }
        /// <summary>
        /// Returns an OLE colour as an int; AxXMMVView converts it with ColorTranslator.FromOle.
        /// </summary>
        int get_WaterPalette(int nIndex);
        void Draw(int dwHandle);
        void DrawSmallWater(int dwHandle, int nIndex);
        void DrawFreqErr(int dwHandle, int nIndex);
    }

    /// <summary>
    /// The level control: the signal level of one receiver of the modem that dwHandle names.
    /// </summary>
    public interface _DXMMVLvl {
        void Draw(int dwHandle, int nIndex);
    }

    [Guid("77710981-37E2-42A5-B89E-37638EE10779")]
    public interface _DMMVARIEvents {
        void OnDrawWave();
        void OnDrawFFT(int dwHandle);
        void OnGetTxChar();
        void OnPTT(int wTX);
        void OnTxState();
        void OnPlayBack();
        void OnSpeed(int nIndex, double dblSpeed);
        void OnClockAdjust();
        void OnTiming();
        void OnTxCarrier();
        void OnRxCarrier();
        void OnNET();
        void OnMode(int nIndex, string strMode);
        void OnRxChar(int nIndex, int wChar);
        void OnError();
    }

    /// <summary>
    /// One delegate per callback, with the same parameters and no sender. The add_ and remove_
    /// methods of _DMMVARIEvents_Event take these, and the sink holds a field of each type.
    /// </summary>
    public delegate void _DMMVARIEvents_OnDrawWaveEventHandler();
    public delegate void _DMMVARIEvents_OnDrawFFTEventHandler(int dwHandle);
    public delegate void _DMMVARIEvents_OnGetTxCharEventHandler();
    public delegate void _DMMVARIEvents_OnPTTEventHandler(int wTX);
    public delegate void _DMMVARIEvents_OnTxStateEventHandler();
    public delegate void _DMMVARIEvents_OnPlayBackEventHandler();
    public delegate void _DMMVARIEvents_OnSpeedEventHandler(int nIndex, double dblSpeed);
    public delegate void _DMMVARIEvents_OnClockAdjustEventHandler();
    public delegate void _DMMVARIEvents_OnTimingEventHandler();
    public delegate void _DMMVARIEvents_OnTxCarrierEventHandler();
    public delegate void _DMMVARIEvents_OnRxCarrierEventHandler();
    public delegate void _DMMVARIEvents_OnNETEventHandler();
    public delegate void _DMMVARIEvents_OnModeEventHandler(int nIndex, string strMode);
    public delegate void _DMMVARIEvents_OnRxCharEventHandler(int nIndex, int wChar);
    public delegate void _DMMVARIEvents_OnErrorEventHandler();

    /// <summary>
    /// The modem's events as .NET subscriptions; _DMMVARIEvents_EventProvider implements it.
    /// </summary>
    public interface _DMMVARIEvents_Event {
        /// <summary>
        /// Each callback has an add_ and remove_ pair; AxMMVARI subscribes by calling the add_
        /// methods on _DMMVARIEvents_EventProvider.
        /// </summary>
        void add_OnDrawWave(_DMMVARIEvents_OnDrawWaveEventHandler handler);
        void remove_OnDrawWave(_DMMVARIEvents_OnDrawWaveEventHandler handler);
        void add_OnDrawFFT(_DMMVARIEvents_OnDrawFFTEventHandler handler);
        void remove_OnDrawFFT(_DMMVARIEvents_OnDrawFFTEventHandler handler);
        void add_OnGetTxChar(_DMMVARIEvents_OnGetTxCharEventHandler handler);
        void remove_OnGetTxChar(_DMMVARIEvents_OnGetTxCharEventHandler handler);
        void add_OnPTT(_DMMVARIEvents_OnPTTEventHandler handler);
        void remove_OnPTT(_DMMVARIEvents_OnPTTEventHandler handler);
        void add_OnTxState(_DMMVARIEvents_OnTxStateEventHandler handler);
        void remove_OnTxState(_DMMVARIEvents_OnTxStateEventHandler handler);
        void add_OnPlayBack(_DMMVARIEvents_OnPlayBackEventHandler handler);
        void remove_OnPlayBack(_DMMVARIEvents_OnPlayBackEventHandler handler);
        void add_OnSpeed(_DMMVARIEvents_OnSpeedEventHandler handler);
        void remove_OnSpeed(_DMMVARIEvents_OnSpeedEventHandler handler);
        void add_OnClockAdjust(_DMMVARIEvents_OnClockAdjustEventHandler handler);
        void remove_OnClockAdjust(_DMMVARIEvents_OnClockAdjustEventHandler handler);
        void add_OnTiming(_DMMVARIEvents_OnTimingEventHandler handler);
        void remove_OnTiming(_DMMVARIEvents_OnTimingEventHandler handler);
        void add_OnTxCarrier(_DMMVARIEvents_OnTxCarrierEventHandler handler);
        void remove_OnTxCarrier(_DMMVARIEvents_OnTxCarrierEventHandler handler);
        void add_OnRxCarrier(_DMMVARIEvents_OnRxCarrierEventHandler handler);
        void remove_OnRxCarrier(_DMMVARIEvents_OnRxCarrierEventHandler handler);
        void add_OnNET(_DMMVARIEvents_OnNETEventHandler handler);
        void remove_OnNET(_DMMVARIEvents_OnNETEventHandler handler);
        void add_OnMode(_DMMVARIEvents_OnModeEventHandler handler);
        void remove_OnMode(_DMMVARIEvents_OnModeEventHandler handler);
        void add_OnRxChar(_DMMVARIEvents_OnRxCharEventHandler handler);
        void remove_OnRxChar(_DMMVARIEvents_OnRxCharEventHandler handler);
        void add_OnError(_DMMVARIEvents_OnErrorEventHandler handler);
        void remove_OnError(_DMMVARIEvents_OnErrorEventHandler handler);
    }

    /// <summary>
    /// AxXMMVView passes this ID to FindConnectionPoint; changing it changes which connection point
    /// is requested.
    /// </summary>
    [Guid("5D0C3F61-2B7A-4E1C-9A53-0C8E4B1F7A21")]
    public interface _DXMMVViewEvents {
        void OnRMouseDown(int wFreq);
    }

    /// <summary>
    /// AxXMMVLvl looks up its connection point with this ID. Each callback reports only a level, as
    /// a short.
    /// </summary>
    [Guid("9B2E6A47-81D3-4C0F-B6E5-3F7A1D2C8E94")]
    public interface _DXMMVLvlEvents {
        void OnLMouseDown(short level);
        void OnLMouseUp(short level);
        void OnLMouseMove(short level);
        void OnRMouseDown(short level);
        void OnRMouseUp(short level);
        void OnRMouseMove(short level);
    }

    /// <summary>
    /// Unlike the three callback interfaces above, this one carries no Guid attribute, so
    /// typeof(...).GUID would give an ID the runtime generates.
    /// </summary>
    public interface _DXMMVBtnEvents {
        void OnLButtonClick();
        void OnRButtonClick();
    }

    /// <summary>
    /// These match the two button callbacks and, like the modem delegates, take no sender.
    /// </summary>
    public delegate void _DXMMVBtnEvents_OnLButtonClickEventHandler();
    public delegate void _DXMMVBtnEvents_OnRButtonClickEventHandler();
}
