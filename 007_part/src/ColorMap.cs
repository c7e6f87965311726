using System.Drawing;

/// <summary>
/// The colour of each level in LegendDialog (low, medium, high, maximum).
/// </summary>
public static class ColorMap
{
	public static Color LevelColor(ModeKind mode)
	{
		switch (mode)
		{
			case ModeKind.Mode1:
				return Color.Gold;
			case ModeKind.Mode2:
				return Color.LimeGreen;
			case ModeKind.Mode3:
				return Color.ForestGreen;
			case ModeKind.Mode6:
				return Color.PaleGreen;
			case ModeKind.Mode4:
				return Color.DarkOrange;
			case ModeKind.Mode5:
				return Color.Red;
			default:
				return Color.White;
		}
	}
}
