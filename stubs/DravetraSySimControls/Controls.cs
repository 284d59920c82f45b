// Stand-ins for the vendor control library DravetraSySimControls, which the framework's PredefinedControls wrap.
// Plain Windows Forms controls with the members the wrappers call; each shows its value in the simplest way.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace DravetraSySimControls
{
    // A round lamp: lit (green) while On, dark otherwise.
    public class LedBulb : Control
    {
        private bool IsOn;

        public LedBulb()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.ResizeRedraw, true);
        }

        public bool On
        {
            get { return IsOn; }
            set
            {
                if (IsOn != value)
                {
                    IsOn = value;
                    Invalidate();
                }
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int D = Math.Max(1, Math.Min(Width, Height) - 1);
            using (var B = new SolidBrush(IsOn ? Color.LimeGreen : Color.DarkGreen))
                e.Graphics.FillEllipse(B, 0, 0, D, D);
            e.Graphics.DrawEllipse(Pens.Black, 0, 0, D, D);
        }
    }

    // A control that shows its value as text.
    public class ValueControl : Label
    {
        private decimal TheValue;

        public decimal Value
        {
            get { return TheValue; }
            set
            {
                TheValue = value;
                Text = value.ToString();
            }
        }
    }

    public class AnalogMeter : ValueControl { }
    public class Knob : ValueControl { }
    public class NumericSlider : ValueControl { }
    public class LedDisplay : Label { }

    public class SevenSegmentArray : Label
    {
        public int ArrayCount { get; set; } = 4;

        public string Value
        {
            get { return Text; }
            set { Text = value; }
        }
    }

    // Down while the mouse holds it.
    public class PushButton : Button
    {
        public enum ButtonState { Up, Down }
        public ButtonState State { get; set; } = ButtonState.Up;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            State = ButtonState.Down;
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            State = ButtonState.Up;
            base.OnMouseUp(e);
        }
    }

    // Each click turns it over.
    public class Switch : CheckBox
    {
        public enum ButtonState { Up, Down }

        public Switch()
        {
            Appearance = Appearance.Button;
        }

        public ButtonState State
        {
            get { return Checked ? ButtonState.Down : ButtonState.Up; }
            set { Checked = value == ButtonState.Down; }
        }
    }

    // Lines of pushed values; UpdateGraph redraws them.
    public class GraphControl : PictureBox
    {
        public double TimeInterval { get; set; } = 1.0;
        public List<Graph_Control.Line> Lines { get; } = new List<Graph_Control.Line>();

        public void Push(decimal Value, int LineID)
        {
            foreach (var L in Lines)
                if (L.LineID == LineID)
                    L.Values.Add(Value);
        }

        public void UpdateGraph()
        {
            Invalidate();
        }
    }

    namespace Graph_Control
    {
        public class Line
        {
            public string LineName { get; set; }
            public int LineID { get; set; }
            public List<decimal> Values { get; } = new List<decimal>();

            public void Reset()
            {
                Values.Clear();
            }
        }
    }

    public class PlotterGraph : PictureBox
    {
        public List<GDataSource> DataSources { get; } = new List<GDataSource>();

        public class GDataSource
        {
            public string SySimPortName { get; set; }
            public int Length { get; set; } = 100;
            public List<GPoint> Samples { get; } = new List<GPoint>();

            public class GPoint
            {
                public double X;
                public double Y;

                public GPoint(double PX, double PY)
                {
                    X = PX;
                    Y = PY;
                }
            }
        }
    }
}
