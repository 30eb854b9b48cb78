// Stand-in for the third-party control System.Drawing.PieChart.PieChartControl: a flat pie that
// draws the slices it is given. Each value gets its share of the circle, in its color, pushed out
// from the centre by its relative displacement, and outlined as EdgeColorType says. The 3D
// thickness (SliceRelativeHeight) is kept but not drawn.
using System.Windows.Forms;

namespace System.Drawing.PieChart
{
    // How slice edges are drawn: not at all, in the slice's color, black, white, or a shade of it.
    public enum EdgeColorType
    {
        NoEdge,
        SurfaceColor,
        Black,
        White,
        Darker,
        MuchDarker,
        Lighter,
        MuchLighter
    }

    public class PieChartControl : Control
    {
        decimal[] values = new decimal[0];

        public PieChartControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        public decimal[] Values { get { return values; } set { values = value ?? new decimal[0]; Invalidate(); } }
        public Color[] Colors { get; set; }
        public float[] SliceRelativeDisplacements { get; set; }
        public float LeftMargin { get; set; }
        public float RightMargin { get; set; }
        public float TopMargin { get; set; }
        public float BottomMargin { get; set; }
        public float SliceRelativeHeight { get; set; }
        public float InitialAngle { get; set; }
        public EdgeColorType EdgeColorType { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            decimal total = 0;
            foreach (decimal value in values) total += value;
            if (total == 0) return;
            float width = Width - LeftMargin - RightMargin, height = Height - TopMargin - BottomMargin;
            float diameter = Math.Min(width, height) / (1 + 2 * MaxDisplacement());
            if (diameter <= 0) return;
            float centreX = LeftMargin + width / 2, centreY = TopMargin + height / 2;
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias;
            float angle = InitialAngle;
            for (int i = 0; i < values.Length; i++)
            {
                float sweep = (float)(values[i] / total) * 360;
                double middle = (angle + sweep / 2) * Math.PI / 180;
                float push = Item(SliceRelativeDisplacements, i, 0f) * diameter;
                RectangleF box = new RectangleF(centreX - diameter / 2 + push * (float)Math.Cos(middle), centreY - diameter / 2 + push * (float)Math.Sin(middle), diameter, diameter);
                Color color = Item(Colors, i, Color.Gray);
                using (Brush brush = new SolidBrush(color)) e.Graphics.FillPie(brush, box.X, box.Y, box.Width, box.Height, angle, sweep);
                if (EdgeColorType != EdgeColorType.NoEdge)
                    using (Pen pen = new Pen(EdgeColor(color))) e.Graphics.DrawPie(pen, box.X, box.Y, box.Width, box.Height, angle, sweep);
                angle += sweep;
            }
        }

        float MaxDisplacement()
        {
            float most = 0;
            for (int i = 0; i < values.Length; i++) most = Math.Max(most, Item(SliceRelativeDisplacements, i, 0f));
            return most;
        }

        Color EdgeColor(Color surface)
        {
            switch (EdgeColorType)
            {
                case EdgeColorType.Black: return Color.Black;
                case EdgeColorType.White: return Color.White;
                case EdgeColorType.Darker: return Blend(surface, Color.Black, 0.3f);
                case EdgeColorType.MuchDarker: return Blend(surface, Color.Black, 0.6f);
                case EdgeColorType.Lighter: return Blend(surface, Color.White, 0.3f);
                case EdgeColorType.MuchLighter: return Blend(surface, Color.White, 0.6f);
                default: return surface;
            }
        }

        // The color moved the given part of the way towards another.
        static Color Blend(Color color, Color towards, float part)
        {
            return Color.FromArgb(color.A, (int)(color.R + (towards.R - color.R) * part), (int)(color.G + (towards.G - color.G) * part), (int)(color.B + (towards.B - color.B) * part));
        }

        static T Item<T>(T[] items, int index, T fallback)
        {
            return items != null && index < items.Length ? items[index] : fallback;
        }
    }
}
