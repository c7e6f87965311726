using System.Drawing;
using System.Windows.Forms;

// The width in pixels a text takes in a font (PageChartControl centres its labels with it).
internal static class TextMeasure
{
	public static int TextWidth(Font font, string text) => TextRenderer.MeasureText(text, font).Width;
}
