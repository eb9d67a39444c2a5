// Stand-in for the MMVARI level control (XMMVLvl): draws, in the window it is attached to, the
// signal level of one receiver of the modem named by dwHandle as a bar along the window's longer
// side, and raises its mouse events with the level (0 to 100) at the mouse.
using System;
using System.Drawing;
using System.Windows.Forms;
using MMVARILib;

namespace MMVARI
{
    public class Level : Sinks, _DXMMVLvl
    {
        private Control window;
        private double level;

        public Level() : base(typeof(_DXMMVLvlEvents))
        {
        }

        /// <summary>
        /// Draws into window from now on and takes its mouse events.
        /// </summary>
        public void Attach(Control window)
        {
            this.window = window;
            window.Paint += Paint;
            window.MouseDown += (sender, e) => Mouse(e, 0);
            window.MouseUp += (sender, e) => Mouse(e, 1);
            window.MouseMove += (sender, e) => Mouse(e, 2);
        }

        public void Draw(int dwHandle, int nIndex)
        {
            level = Modem.FromHandle(dwHandle).Level(nIndex);
            window.Invalidate();
        }

        private bool Upright
        {
            get { return window.ClientSize.Height > window.ClientSize.Width; }
        }

        private void Paint(object sender, PaintEventArgs e)
        {
            Size size = window.ClientSize;
            e.Graphics.Clear(Color.Black);
            if (Upright)
                e.Graphics.FillRectangle(Brushes.Lime, 0, (int)((1 - level) * size.Height), size.Width, size.Height);
            else
                e.Graphics.FillRectangle(Brushes.Lime, 0, 0, (int)(level * size.Width), size.Height);
        }

        /// <summary>
        /// kind 0 is down, 1 up, 2 move; a move with no button raises nothing.
        /// </summary>
        private void Mouse(MouseEventArgs e, int kind)
        {
            Size size = window.ClientSize;
            short mouseLevel = (short)(Upright ? 100 * (size.Height - e.Y) / Math.Max(1, size.Height) : 100 * e.X / Math.Max(1, size.Width));
            foreach (_DXMMVLvlEvents sink in Of<_DXMMVLvlEvents>())
            {
                if (e.Button == MouseButtons.Left && kind == 0)
                    sink.OnLMouseDown(mouseLevel);
                else if (e.Button == MouseButtons.Left && kind == 1)
                    sink.OnLMouseUp(mouseLevel);
                else if (e.Button == MouseButtons.Left)
                    sink.OnLMouseMove(mouseLevel);
                else if (e.Button == MouseButtons.Right && kind == 0)
                    sink.OnRMouseDown(mouseLevel);
                else if (e.Button == MouseButtons.Right && kind == 1)
                    sink.OnRMouseUp(mouseLevel);
                else if (e.Button == MouseButtons.Right)
                    sink.OnRMouseMove(mouseLevel);
            }
        }
    }
}
