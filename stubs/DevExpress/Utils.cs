// Stand-in for DevExpress (Utils, LookAndFeel, Skins, UserSkins, Data): a small replacement built on
// Windows Forms, with only the members the program calls. Skins and look-and-feel are accepted and ignored.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace DevExpress.Utils
{
	public enum DefaultBoolean { Default, True, False }
	public enum HorzAlignment { Default, Near, Center, Far }
	public enum VertAlignment { Default, Top, Center, Bottom }
	public enum WordWrap { Default, Wrap, NoWrap }
	public enum Trimming { Default, None, EllipsisCharacter }
	public enum FormatType { None, Numeric }
	public enum ToolTipIconType { None, Asterisk }

	/// <summary>A list that tells its owner when it changes.</summary>
	public class ItemList<T> : Collection<T>
	{
		internal Action Changed;

		public void AddRange(T[] items)
		{
			foreach (T item in items)
			{
				base.InsertItem(Count, item);
			}
			Changed?.Invoke();
		}

		protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Changed?.Invoke(); }
		protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
		protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
		protected override void SetItem(int index, T item) { base.SetItem(index, item); Changed?.Invoke(); }
	}

	public class AppearanceOptions
	{
		public bool UseBackColor { get; set; }
		public bool UseForeColor { get; set; }
		public bool UseFont { get; set; }
		public bool UseTextOptions { get; set; }
		public bool UseBorderColor { get; set; }
		public bool UseImage { get; set; }
	}

	public class TextOptions
	{
		private HorzAlignment h;
		private VertAlignment v;
		private WordWrap wrap;
		private Trimming trimming;
		internal Action Changed;

		public HorzAlignment HAlignment { get => h; set { h = value; Changed?.Invoke(); } }
		public VertAlignment VAlignment { get => v; set { v = value; Changed?.Invoke(); } }
		public WordWrap WordWrap { get => wrap; set { wrap = value; Changed?.Invoke(); } }
		public Trimming Trimming { get => trimming; set { trimming = value; Changed?.Invoke(); } }

		internal ContentAlignment Align(ContentAlignment dflt)
		{
			if (h == HorzAlignment.Default && v == VertAlignment.Default)
			{
				return dflt;
			}
			int col = h == HorzAlignment.Center ? 1 : h == HorzAlignment.Far ? 2 : 0;
			int row = v == VertAlignment.Top ? 0 : v == VertAlignment.Bottom ? 2 : 1;
			return (ContentAlignment)(1 << (row * 4 + col));
		}

		internal TextFormatFlags Flags()
		{
			TextFormatFlags f = h == HorzAlignment.Center ? TextFormatFlags.HorizontalCenter : h == HorzAlignment.Far ? TextFormatFlags.Right : TextFormatFlags.Left;
			f |= v == VertAlignment.Top ? TextFormatFlags.Top : v == VertAlignment.Bottom ? TextFormatFlags.Bottom : TextFormatFlags.VerticalCenter;
			f |= wrap == WordWrap.Wrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine;
			return trimming == Trimming.EllipsisCharacter ? f | TextFormatFlags.EndEllipsis : f;
		}
	}

	/// <summary>Colours, font and text layout of a part of a control; a change reaches the control through Changed.</summary>
	public class AppearanceObject
	{
		private Color back, back2, fore, border;
		private Font font;
		private LinearGradientMode gradient;
		internal Action Changed;

		public AppearanceObject()
		{
			TextOptions = new TextOptions { Changed = () => Changed?.Invoke() };
		}

		public AppearanceOptions Options { get; } = new AppearanceOptions();
		public TextOptions TextOptions { get; }
		public Color BackColor { get => back; set { back = value; Options.UseBackColor = true; Changed?.Invoke(); } }
		public Color BackColor2 { get => back2; set { back2 = value; Changed?.Invoke(); } }
		public Color ForeColor { get => fore; set { fore = value; Options.UseForeColor = true; Changed?.Invoke(); } }
		public Color BorderColor { get => border; set { border = value; Changed?.Invoke(); } }
		public Font Font { get => font; set { font = value; Options.UseFont = true; Changed?.Invoke(); } }
		public LinearGradientMode GradientMode { get => gradient; set { gradient = value; Changed?.Invoke(); } }

		/// <summary>Gives the control the colours and font that are set.</summary>
		internal void ApplyTo(Control c)
		{
			if (!back.IsEmpty && Options.UseBackColor)
			{
				c.BackColor = back;
			}
			if (!fore.IsEmpty && Options.UseForeColor)
			{
				c.ForeColor = fore;
			}
			if (font != null && Options.UseFont)
			{
				c.Font = font;
			}
		}

		public void DrawString(GraphicsCache cache, string s, Rectangle r)
		{
			TextRenderer.DrawText(cache.Graphics, s, font ?? Control.DefaultFont, r, fore.IsEmpty ? SystemColors.ControlText : fore, TextOptions.Flags());
		}
	}

	public class GraphicsCache
	{
		public GraphicsCache(Graphics g) { Graphics = g; }
		public Graphics Graphics { get; }
	}

	public class FormatInfo
	{
		internal Action Changed;
		private FormatType type;
		private string format;
		public FormatType FormatType { get => type; set { type = value; Changed?.Invoke(); } }
		public string FormatString { get => format; set { format = value; Changed?.Invoke(); } }
	}

	/// <summary>Stands for the vendor's serialized image list; it carries no images here.</summary>
	[Serializable]
	public class ImageCollectionStreamer
	{
	}

	public class ImageCollection : Component, ISupportInitialize
	{
		private readonly ImageList list = new ImageList();

		public ImageCollection(IContainer container)
		{
			container?.Add(this);
		}

		public ImageList.ImageCollection Images => list.Images;
		public ImageCollectionStreamer ImageStream { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class ToolTipController : Component
	{
		private readonly ToolTip tip = new ToolTip();

		public void SetToolTip(Control c, string s) => tip.SetToolTip(c, s);

		public void SetToolTipIconType(Control c, ToolTipIconType t) => tip.ToolTipIcon = t == ToolTipIconType.Asterisk ? ToolTipIcon.Info : ToolTipIcon.None;
	}
}

namespace DevExpress.LookAndFeel
{
	public class UserLookAndFeel
	{
		public string SkinName { get; set; }
		public bool UseDefaultLookAndFeel { get; set; } = true;
	}

	public class DefaultLookAndFeel : Component
	{
		public DefaultLookAndFeel(IContainer container)
		{
			container?.Add(this);
		}

		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
	}
}

namespace DevExpress.Skins
{
	public static class SkinManager
	{
		public static void EnableFormSkins() { }
	}
}

namespace DevExpress.UserSkins
{
	public static class OfficeSkins
	{
		public static void Register() { }
	}
}

namespace DevExpress.Data
{
	public enum ColumnSortOrder { None, Ascending, Descending }
	public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}
