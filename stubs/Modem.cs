// Stand-in for the MMVARI sound-card modem control (the sound card and the radio behind it).
// The air it receives is a text file of "carrierHz text" lines (AirFile, default air.txt beside
// the program), read as it grows; what it sends is appended in the same form to TxFile (default
// tx.txt beside the program). Its events run on the thread that created it, from a timer.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;
using MMVARILib;

namespace MMVARI
{
    public class Modem : Sinks, _DMMVARI, IDisposable
    {
        private const int Receivers = 5;
        private static readonly string[] Modes = { "bpsk", "rtty-L", "rtty-U", "mfsk-L", "mfsk-U", "qpsk-L", "qpsk-U" };
        private static readonly Dictionary<int, Modem> modems = new Dictionary<int, Modem>();
        private static int lastHandle;

        /// <summary>
        /// One air line while it is on the air, and the receivers that have taken it.
        /// </summary>
        private class Signal
        {
            public int Freq;
            public string Text;
            public DateTime End;
            public bool[] Heard = new bool[Receivers];
        }

        private readonly Timer timer = new Timer();
        private readonly Random noise = new Random();
        private readonly List<Signal> air = new List<Signal>();
        private readonly List<int> txQueue = new List<int>();
        private readonly StringBuilder txLine = new StringBuilder();
        private readonly string[] mode = new string[Receivers];
        private readonly double[] speed = new double[Receivers];
        private readonly double[] rxDue = new double[Receivers];
        private readonly int[] carrier = new int[Receivers];
        private readonly int[] sn = new int[Receivers];
        private readonly int[] rxPos = new int[Receivers];
        private readonly bool[] rxEnabled = new bool[Receivers];
        private readonly bool[] afc = new bool[Receivers];
        private readonly Signal[] rxSignal = new Signal[Receivers];
        private double[] filter;
        private string airFile;
        private long airPos;
        private string cwid = "";
        private double txDue;
        private bool tx, ptt;
        private DateTime last = DateTime.Now;

        public Modem() : base(typeof(_DMMVARIEvents))
        {
            dwHandle = ++lastHandle;
            modems[dwHandle] = this;
            for (int i = 0; i < Receivers; i++)
            {
                mode[i] = Modes[0];
                speed[i] = DefaultSpeed(Modes[0]);
                carrier[i] = 1000;
            }
            AirFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "air.txt");
            TxFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tx.txt");
            wTxCarrier = 1000;
            wCWSpeed = 20;
            dblSampleFreq = 11025;
            dblRTTYShift = 170;
            timer.Interval = 100;
            timer.Tick += Tick;
            timer.Start();
        }

        /// <summary>
        /// The air file; lines already in it when it is set are not received.
        /// </summary>
        public string AirFile
        {
            get { return airFile; }
            set
            {
                airFile = value;
                airPos = File.Exists(value) ? new FileInfo(value).Length : 0;
            }
        }

        public string TxFile { get; set; }

        public double ClockOffset { get; private set; }

        internal static Modem FromHandle(int dwHandle)
        {
            return modems[dwHandle];
        }

        public int dwHandle { get; private set; }

        public string strVersion
        {
            get { return typeof(Modem).Assembly.GetName().Version.ToString(); }
        }

        public int wModeMax
        {
            get { return Modes.Length; }
        }

        public string get_strModeList(int nIndex)
        {
            return Modes[nIndex];
        }

        public string get_strMode(int nIndex)
        {
            return mode[nIndex];
        }

        public void set_strMode(int nIndex, string value)
        {
            mode[nIndex] = value;
            foreach (_DMMVARIEvents sink in Of<_DMMVARIEvents>())
                sink.OnMode(nIndex, value);
            set_dblSpeed(nIndex, DefaultSpeed(value));
        }

        public double get_dblSpeed(int nIndex)
        {
            return speed[nIndex];
        }

        public void set_dblSpeed(int nIndex, double value)
        {
            if (value == speed[nIndex])
                return;
            speed[nIndex] = value;
            foreach (_DMMVARIEvents sink in Of<_DMMVARIEvents>())
                sink.OnSpeed(nIndex, value);
        }

        public int get_wRxCarrier(int nIndex)
        {
            return carrier[nIndex];
        }

        public void set_wRxCarrier(int nIndex, int value)
        {
            carrier[nIndex] = value;
        }

        public int get_wRxCenter(int nIndex)
        {
            return carrier[nIndex];
        }

        public bool get_bRxEnabled(int nIndex)
        {
            return rxEnabled[nIndex];
        }

        public void set_bRxEnabled(int nIndex, bool value)
        {
            rxEnabled[nIndex] = value;
        }

        public bool get_bAFC(int nIndex)
        {
            return afc[nIndex];
        }

        public void set_bAFC(int nIndex, bool value)
        {
            afc[nIndex] = value;
        }

        public int get_wSN(int nIndex)
        {
            return sn[nIndex];
        }

        public int wTxCarrier { get; set; }

        /// <summary>
        /// Setting it keys or unkeys at once: OnPTT(1) on set, OnPTT(0) on clear.
        /// </summary>
        public bool bTX
        {
            get { return tx; }
            set
            {
                tx = value;
                Transmit(0);
            }
        }

        public bool bNET { get; set; }

        /// <summary>
        /// Characters queued and not yet sent; setting a smaller count drops the newest ones.
        /// </summary>
        public int wBufferCount
        {
            get { return txQueue.Count; }
            set
            {
                if (value < txQueue.Count)
                    txQueue.RemoveRange(value, txQueue.Count - value);
            }
        }

        public int wModGain { get; set; }

        public int wCWSpeed { get; set; }

        public int wFFTType { get; set; }

        public double dblSampleFreq { get; set; }

        /// <summary>
        /// Mark-space shift of the RTTY modes in Hz.
        /// </summary>
        public double dblRTTYShift { get; set; }

        public string strPTTPort { get; set; }

        public void SendChar(int wChar)
        {
            txQueue.Add(wChar);
        }

        /// <summary>
        /// Sends the id at wCWSpeed as a line of its own, keying the transmitter for it if bTX is
        /// not set.
        /// </summary>
        public void SendCWID(string strID)
        {
            cwid += "\r" + strID + "\r";
            Transmit(0);
        }

        /// <summary>
        /// nType 2 passes dblFreqLow to dblFreqHigh; every other type stops that band (a notch).
        /// Outside the pass band signals and noise are dblAtt dB down. One filter at a time.
        /// </summary>
        public void CreateCustomFilterByKW(int nType, int nTaps, double dblFreqLow, double dblFreqHigh, double dblAtt)
        {
            filter = new double[] { nType, nTaps, dblFreqLow, dblFreqHigh, dblAtt };
        }

        public void DeleteCustomFilter()
        {
            filter = null;
        }

        /// <summary>
        /// The custom filter as { nType, nTaps, dblFreqLow, dblFreqHigh, dblAtt }, or null.
        /// </summary>
        public double[] CustomFilter
        {
            get { return filter; }
        }

        public void SetClockAdjust(double dblOffset, double dblSampleFreq)
        {
            ClockOffset = dblOffset;
            this.dblSampleFreq = dblSampleFreq;
        }

        public void Dispose()
        {
            timer.Dispose();
            modems.Remove(dwHandle);
        }

        /// <summary>
        /// Spectrum of n points from fromHz over widthHz, scaled 0 to 1: in dB when wFFTType is 0,
        /// as amplitude otherwise.
        /// </summary>
        internal double[] Spectrum(int fromHz, int widthHz, int n)
        {
            double[] v = new double[n];
            for (int i = 0; i < n; i++)
            {
                double f = fromHz + (i + 0.5) * widthHz / n;
                double p = Gain(f) * (0.5 + noise.NextDouble() + Power(f));
                v[i] = wFFTType == 0 ? (Math.Log10(p) + 0.5) / 4 : Math.Sqrt(p / 1000);
            }
            return v;
        }

        /// <summary>
        /// Signal level of a receiver, 0 to 1 for 0 to 30 dB S/N.
        /// </summary>
        internal double Level(int nIndex)
        {
            return Math.Min(1, sn[nIndex] / 30.0);
        }

        /// <summary>
        /// Offset of the nearest signal within 50 Hz from a receiver's carrier, -1 to 1.
        /// </summary>
        internal double FreqErr(int nIndex)
        {
            double err = 0, nearest = 51;
            foreach (Signal s in air)
                if (Math.Abs(s.Freq - carrier[nIndex]) < nearest)
                {
                    nearest = Math.Abs(s.Freq - carrier[nIndex]);
                    err = (s.Freq - carrier[nIndex]) / 50.0;
                }
            return err;
        }

        private static double DefaultSpeed(string mode)
        {
            return mode.StartsWith("rtty") ? 45.45 : mode.StartsWith("mfsk") ? 15.625 : 31.25;
        }

        /// <summary>
        /// Characters a second of a receiver's mode and speed (the main one's when sending).
        /// </summary>
        private double Cps(int nIndex)
        {
            return speed[nIndex] / (mode[nIndex].StartsWith("rtty") ? 7.5 : mode[nIndex].StartsWith("mfsk") ? 2.5 : 8);
        }

        /// <summary>
        /// Power of the signals on the air at f, over a noise power of 1.
        /// </summary>
        private double Power(double f)
        {
            double p = 0;
            foreach (Signal s in air)
                p += 1000 * Math.Exp(-Math.Pow((f - s.Freq) / 15, 2));
            return p;
        }

        private double Gain(double f)
        {
            if (filter == null)
                return 1;
            bool inBand = f >= filter[2] && f <= filter[3];
            return inBand == (filter[0] == 2) ? 1 : Math.Pow(10, -filter[4] / 20);
        }

        private void Tick(object sender, EventArgs e)
        {
            DateTime now = DateTime.Now;
            double seconds = (now - last).TotalSeconds;
            last = now;
            ReadAir(now);
            air.RemoveAll(s => s.End < now);
            for (int i = 0; i < Receivers; i++)
                Receive(i, seconds);
            Transmit(seconds);
            foreach (_DMMVARIEvents sink in Of<_DMMVARIEvents>())
                sink.OnDrawFFT(dwHandle);
        }

        /// <summary>
        /// Puts the whole lines added to the air file since the last read on the air, each for as
        /// long as the main receiver's mode takes to send it.
        /// </summary>
        private void ReadAir(DateTime now)
        {
            FileInfo info = new FileInfo(airFile);
            if (!info.Exists || info.Length == airPos)
                return;
            if (info.Length < airPos)
                airPos = 0;
            byte[] bytes;
            using (FileStream stream = new FileStream(airFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))
            {
                stream.Position = airPos;
                bytes = new BinaryReader(stream).ReadBytes((int)(stream.Length - airPos));
            }
            int end = Array.LastIndexOf(bytes, (byte)'\n') + 1;
            airPos += end;
            foreach (string line in Encoding.UTF8.GetString(bytes, 0, end).Split('\n'))
            {
                string[] part = line.TrimEnd('\r').Split(new[] { ' ' }, 2);
                int freq;
                if (part.Length == 2 && int.TryParse(part[0], out freq))
                    air.Add(new Signal { Freq = freq, Text = part[1] + "\r\n", End = now.AddSeconds((part[1].Length + 2) / Cps(0)) });
            }
        }

        /// <summary>
        /// An enabled receiver takes the first signal on the air within 10 Hz of its carrier (50 Hz
        /// with AFC, which then moves the carrier onto it) that it has not taken yet and that the
        /// filter passes, and raises OnRxChar for its text at the speed of its mode.
        /// </summary>
        private void Receive(int i, double seconds)
        {
            int reach = afc[i] ? 50 : 10;
            if (!rxEnabled[i])
            {
                sn[i] = 0;
                rxSignal[i] = null;
                return;
            }
            sn[i] = (int)Math.Round(10 * Math.Log10(1 + Gain(carrier[i]) * Power(carrier[i])));
            if (rxSignal[i] != null && Math.Abs(rxSignal[i].Freq - carrier[i]) > reach)
                rxSignal[i] = null;
            if (rxSignal[i] == null)
            {
                rxSignal[i] = air.Find(s => !s.Heard[i] && Math.Abs(s.Freq - carrier[i]) <= reach && Gain(s.Freq) > 0.5);
                if (rxSignal[i] == null)
                    return;
                rxSignal[i].Heard[i] = true;
                rxPos[i] = 0;
                rxDue[i] = 0;
                if (afc[i])
                    carrier[i] = rxSignal[i].Freq;
            }
            for (rxDue[i] += seconds * Cps(i); rxDue[i] >= 1 && rxSignal[i] != null; rxDue[i]--)
            {
                Signal s = rxSignal[i];
                int c = s.Text[rxPos[i]++];
                if (rxPos[i] == s.Text.Length)
                    rxSignal[i] = null;
                foreach (_DMMVARIEvents sink in Of<_DMMVARIEvents>())
                    sink.OnRxChar(i, c);
            }
        }

        /// <summary>
        /// Keyed while bTX is set or a CW id is left: sends the id at wCWSpeed, then the queue at
        /// the main receiver's speed, and appends each line sent to the tx file at the TX carrier
        /// (the main RX carrier with NET).
        /// </summary>
        private void Transmit(double seconds)
        {
            bool key = tx || cwid.Length > 0;
            if (key != ptt)
            {
                ptt = key;
                txDue = 0;
                if (!key)
                    EndLine();
                foreach (_DMMVARIEvents sink in Of<_DMMVARIEvents>())
                    sink.OnPTT(key ? 1 : 0);
            }
            if (!key)
                return;
            for (txDue += seconds * (cwid.Length > 0 ? wCWSpeed / 10.0 : Cps(0)); txDue >= 1; txDue--)
            {
                int c;
                if (cwid.Length > 0)
                {
                    c = cwid[0];
                    cwid = cwid.Substring(1);
                }
                else if (tx && txQueue.Count > 0)
                {
                    c = txQueue[0];
                    txQueue.RemoveAt(0);
                }
                else
                {
                    txDue = 0;
                    break;
                }
                if (c == 10 || c == 13)
                    EndLine();
                else if (c == 8 && txLine.Length > 0)
                    txLine.Length--;
                else if (c >= 32)
                    txLine.Append((char)c);
            }
        }

        private void EndLine()
        {
            if (txLine.Length > 0)
                File.AppendAllText(TxFile, (bNET ? carrier[0] : wTxCarrier) + " " + txLine + "\n");
            txLine.Length = 0;
        }
    }
}
