// Stand-in for the MMVARI view control (XMMVView): draws, in the window it is attached to, what
// the modem named by dwHandle computes: its spectrum as a waterfall or FFT, a small waterfall
// per channel, or the frequency-error bar. A right click raises OnRMouseDown with the frequency.
using System;
using System.Drawing;
using System.Windows.Forms;
using MMVARILib;

namespace MMVARI
{
    public class View : Sinks, _DXMMVView
    {
        private readonly Color[] palette = new Color[256];
        private Control window;
        private Bitmap picture;
        private int cursor = -1;
        private int cursorHz;
        private int type;

        public View() : base(typeof(_DXMMVViewEvents))
        {
            Color[] steps = { Color.Black, Color.Blue, Color.Yellow, Color.White };
            for (int i = 0; i < palette.Length; i++)
            {
                double t = i * 3.0 / 255;
                int k = Math.Min((int)t, 2);
                t -= k;
                palette[i] = Color.FromArgb((int)(steps[k].R + (steps[k + 1].R - steps[k].R) * t),
                    (int)(steps[k].G + (steps[k + 1].G - steps[k].G) * t),
                    (int)(steps[k].B + (steps[k + 1].B - steps[k].B) * t));
            }
            wType = 1;
            wWidthFreq = 3000;
        }

        /// <summary>
        /// Draws into window from now on and takes its right clicks.
        /// </summary>
        public void Attach(Control window)
        {
            this.window = window;
            window.Paint += Paint;
            window.MouseDown += MouseDown;
        }

        /// <summary>
        /// 1 draws the waterfall, 0 the FFT. Setting it starts a blank picture.
        /// </summary>
        public int wType
        {
            get { return type; }
            set
            {
                type = value;
                if (picture == null)
                    return;
                using (Graphics g = Graphics.FromImage(picture))
                    g.Clear(palette[0]);
                window.Invalidate();
            }
        }

        /// <summary>
        /// Dial frequency of the radio; when set, the frequency at the cursor is shown in kHz.
        /// </summary>
        public int dwFreqHz { get; set; }

        public int wWidthFreq { get; set; }

        public int wBaseFreq { get; set; }

        public int wCursorFreq { get; set; }

        public int get_WaterPalette(int nIndex)
        {
            return ColorTranslator.ToOle(palette[nIndex]);
        }

        public void Draw(int dwHandle)
        {
            DrawSpectrum(Modem.FromHandle(dwHandle), 0, wType, wWidthFreq);
        }

        /// <summary>
        /// Waterfall with the cursor at the channel's carrier, spanning twice wCursorFreq's
        /// distance from wBaseFreq when the cursor lies above the base.
        /// </summary>
        public void DrawSmallWater(int dwHandle, int nIndex)
        {
            DrawSpectrum(Modem.FromHandle(dwHandle), nIndex, 1, wCursorFreq > wBaseFreq ? 2 * (wCursorFreq - wBaseFreq) : wWidthFreq);
        }

        public void DrawFreqErr(int dwHandle, int nIndex)
        {
            double err = Modem.FromHandle(dwHandle).FreqErr(nIndex);
            Fit();
            int mid = picture.Width / 2;
            int x = mid + (int)(err * mid);
            using (Graphics g = Graphics.FromImage(picture))
            using (Brush bar = new SolidBrush(palette[170]))
            using (Pen centre = new Pen(palette[255]))
            {
                g.Clear(palette[0]);
                g.FillRectangle(bar, Math.Min(mid, x), 0, Math.Abs(x - mid) + 1, picture.Height);
                g.DrawLine(centre, mid, 0, mid, picture.Height);
            }
            cursor = -1;
            window.Invalidate();
        }

        private void DrawSpectrum(Modem modem, int nIndex, int type, int widthHz)
        {
            Fit();
            int w = picture.Width, h = picture.Height;
            double[] level = modem.Spectrum(wBaseFreq, widthHz, w);
            for (int x = 0; x < w; x++)
                level[x] = Math.Max(0, Math.Min(1, level[x]));
            using (Graphics g = Graphics.FromImage(picture))
            using (Pen pen = new Pen(palette[170]))
            {
                if (type == 1)
                {
                    using (Bitmap old = (Bitmap)picture.Clone())
                        g.DrawImageUnscaled(old, 0, 1);
                }
                else
                {
                    PointF[] line = new PointF[w];
                    for (int x = 0; x < w; x++)
                        line[x] = new PointF(x, (float)((1 - level[x]) * (h - 1)));
                    g.Clear(palette[0]);
                    if (w > 1)
                        g.DrawLines(pen, line);
                }
            }
            if (type == 1)
                for (int x = 0; x < w; x++)
                    picture.SetPixel(x, 0, palette[(int)(level[x] * 255)]);
            cursorHz = modem.get_wRxCarrier(nIndex);
            cursor = (cursorHz - wBaseFreq) * w / widthHz;
            window.Invalidate();
        }

        /// <summary>
        /// Makes the picture the window's size.
        /// </summary>
        private void Fit()
        {
            Size size = new Size(Math.Max(1, window.ClientSize.Width), Math.Max(1, window.ClientSize.Height));
            if (picture != null && picture.Size == size)
                return;
            if (picture != null)
                picture.Dispose();
            picture = new Bitmap(size.Width, size.Height);
        }

        private void Paint(object sender, PaintEventArgs e)
        {
            if (picture == null)
                return;
            e.Graphics.DrawImageUnscaled(picture, 0, 0);
            if (cursor >= 0)
                e.Graphics.DrawLine(Pens.Red, cursor, 0, cursor, picture.Height);
            if (cursor >= 0 && dwFreqHz != 0)
                e.Graphics.DrawString(((dwFreqHz + (long)cursorHz) / 1000.0).ToString("0.000") + " kHz", window.Font, Brushes.White, 2, 2);
        }

        private void MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right)
                return;
            int freq = wBaseFreq + e.X * wWidthFreq / Math.Max(1, window.ClientSize.Width);
            foreach (_DXMMVViewEvents sink in Of<_DXMMVViewEvents>())
                sink.OnRMouseDown(freq);
        }
    }
}
