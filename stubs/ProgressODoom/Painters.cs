// Stand-in for ProgressODoom's painters and enums: only the members AppUpdate.Designer.cs sets.
// DualProgressBar reads the colours; the gloss settings are kept and not drawn.
using System.Drawing;

namespace ProgressODoom
{
    public enum GlossStyle { Top, Bottom, Both }

    public enum ProgressType { MarqueeBounce }

    public interface IGlossPainter { }

    public class GradientGlossPainter : IGlossPainter
    {
        public int AlphaHigh { get; set; }
        public int AlphaLow { get; set; }
        public float Angle { get; set; }
        public Color Color { get; set; }
        public int PercentageCovered { get; set; }
        public GlossStyle Style { get; set; }
        public IGlossPainter Successor { get; set; }
    }

    public class RoundGlossPainter : IGlossPainter
    {
        public int AlphaHigh { get; set; }
        public int AlphaLow { get; set; }
        public Color Color { get; set; }
        public GlossStyle Style { get; set; }
        public IGlossPainter Successor { get; set; }
        public int TaperHeight { get; set; }
    }

    public class PlainBackgroundPainter
    {
        public Color Color { get; set; }
        public IGlossPainter GlossPainter { get; set; }
    }

    public class PlainBorderPainter
    {
        public enum PlainBorderStyle { Flat }

        public Color Color { get; set; }
        public bool RoundedCorners { get; set; }
        public PlainBorderStyle Style { get; set; }
    }

    public class PlainProgressPainter
    {
        public Color Color { get; set; }
        public IGlossPainter GlossPainter { get; set; }
        public Color LeadingEdge { get; set; }
        public PlainBorderPainter ProgressBorderPainter { get; set; }
    }

    public class MetalProgressPainter
    {
        public Color Color { get; set; }
        public IGlossPainter GlossPainter { get; set; }
        public Color Highlight { get; set; }
        public PlainBorderPainter ProgressBorderPainter { get; set; }
    }
}
