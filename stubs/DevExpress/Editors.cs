// Stand-in for DevExpress (XtraEditors and its Controls, Repository and Mask namespaces): each editor is the
// nearest Windows Forms control; its Properties and Appearance settings are passed on to that control.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors.Controls
{
	public enum BorderStyles { Default, NoBorder }
	public enum ButtonPredefines { }
	public enum PictureSizeMode { Clip, Squeeze }

	public class EditorButton
	{
		public EditorButton() { }
		public EditorButton(ButtonPredefines kind) { }
	}

	public class RadioGroupItem
	{
		private string description;
		internal RadioButton Button;

		public RadioGroupItem(object value, string description)
		{
			Value = value;
			this.description = description;
		}

		public object Value { get; }

		public string Description
		{
			get => description;
			set
			{
				description = value;
				if (Button != null)
				{
					Button.Text = value;
				}
			}
		}
	}
}

namespace DevExpress.XtraEditors.Mask
{
	public enum MaskType { None }

	public class MaskProperties
	{
		public MaskType MaskType { get; set; }
		public string EditMask { get; set; }
	}
}

namespace DevExpress.XtraEditors.Repository
{
	/// <summary>The settings of an editor (its Properties); Changed tells the editor to apply them.</summary>
	public class RepositoryItem : Component, ISupportInitialize
	{
		private bool readOnly;
		private BorderStyles border;
		internal Action Changed;

		public RepositoryItem()
		{
			Appearance.Changed = OnChanged;
		}

		public AppearanceObject Appearance { get; } = new AppearanceObject();
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public string Name { get; set; }
		public bool ReadOnly { get => readOnly; set { readOnly = value; OnChanged(); } }
		public BorderStyles BorderStyle { get => border; set { border = value; OnChanged(); } }

		public void BeginInit() { }
		public void EndInit() => OnChanged();
		protected void OnChanged() => Changed?.Invoke();
	}

	public class RepositoryItemTextEdit : RepositoryItem
	{
		public MaskProperties Mask { get; } = new MaskProperties();
	}

	public class RepositoryItemMemoEdit : RepositoryItemTextEdit
	{
	}

	public class RepositoryItemButtonEdit : RepositoryItemTextEdit
	{
		public RepositoryItemButtonEdit()
		{
			Buttons.Changed = OnChanged;
		}

		public ItemList<EditorButton> Buttons { get; } = new ItemList<EditorButton>();
	}

	public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
	{
	}

	public class RepositoryItemCheckEdit : RepositoryItem
	{
		private string caption;
		public string Caption { get => caption; set { caption = value; OnChanged(); } }
	}

	public class RepositoryItemRadioGroup : RepositoryItem
	{
		public RepositoryItemRadioGroup()
		{
			Items.Changed = OnChanged;
		}

		public ItemList<RadioGroupItem> Items { get; } = new ItemList<RadioGroupItem>();
	}

	public class RepositoryItemPictureEdit : RepositoryItem
	{
		private PictureSizeMode mode;
		public PictureSizeMode SizeMode { get => mode; set { mode = value; OnChanged(); } }
	}

	public class RepositoryItemProgressBar : RepositoryItem
	{
		private int maximum = 100, step = 10;

		public RepositoryItemProgressBar()
		{
			DisplayFormat.Changed = OnChanged;
		}

		public int Maximum { get => maximum; set { maximum = value; OnChanged(); } }
		public int Step { get => step; set { step = value; OnChanged(); } }
		public bool ShowTitle { get; set; }
		public bool PercentView { get; set; } = true;
		public FormatInfo DisplayFormat { get; } = new FormatInfo();
	}
}

namespace DevExpress.XtraEditors
{
	public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
	public enum LabelLineOrientation { Default, Horizontal, Vertical }
	public enum ImageAlignToText { None, RightCenter }

	public class XtraForm : Form
	{
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();

		// A title goes to X11 as UTF-8 (see BarItem.Displayable).
		public override string Text { get => base.Text; set => base.Text = XtraBars.BarItem.Displayable(value); }
	}

	public class LabelControl : Label
	{
		private LabelAutoSizeMode mode;
		private LabelLineOrientation line;

		public LabelControl()
		{
			AutoSize = true;
			Appearance.Changed = delegate
			{
				Appearance.ApplyTo(this);
				TextAlign = Appearance.TextOptions.Align(TextAlign);
				AutoEllipsis |= Appearance.TextOptions.Trimming == Trimming.EllipsisCharacter;
				FitHeight();
			};
		}

		public AppearanceObject Appearance { get; } = new AppearanceObject();
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public bool AllowHtmlString { get; set; }
		public ImageAlignToText ImageAlignToText { get; set; }
		public Color LineColor { get; set; }
		public new BorderStyles BorderStyle { get; set; }
		public LabelLineOrientation LineOrientation { get => line; set { line = value; Invalidate(); } }

		public LabelAutoSizeMode AutoSizeMode
		{
			get => mode;
			set
			{
				mode = value;
				AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal;
				FitHeight();
			}
		}

		/// <summary>Vertical auto-size: the width stays, the height follows the wrapped text.</summary>
		private void FitHeight()
		{
			if (mode == LabelAutoSizeMode.Vertical && Width > 0)
			{
				Height = TextRenderer.MeasureText(Text, Font, new Size(Width - Padding.Horizontal, int.MaxValue), TextFormatFlags.WordBreak).Height + Padding.Vertical;
			}
		}

		protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); FitHeight(); }
		protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); FitHeight(); }

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			if (line == LabelLineOrientation.Horizontal && !LineColor.IsEmpty && LineColor.A > 0)
			{
				int x = TextRenderer.MeasureText(Text, Font).Width + 4, y = Height / 2;
				using (Pen pen = new Pen(LineColor))
				{
					e.Graphics.DrawLine(pen, x, y, Width, y);
				}
			}
		}
	}

	public class SimpleButton : Button
	{
		public SimpleButton()
		{
			Appearance.Changed = delegate
			{
				Appearance.ApplyTo(this);
				TextAlign = Appearance.TextOptions.Align(TextAlign);
			};
		}

		public AppearanceObject Appearance { get; } = new AppearanceObject();
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();

		// As on Windows, a click takes the focus first and is dropped while the form's validation is cancelled
		// (Mono's ContainerControl.Validate always passes, so the form's children are validated).
		protected override void OnClick(EventArgs e)
		{
			if (CausesValidation) Focus();
			if (!CausesValidation || FindForm()?.ValidateChildren() != false) base.OnClick(e);
		}
	}

	public class TextEdit : TextBox
	{
		public TextEdit()
		{
			Properties = CreateProperties();
			Properties.Changed = ApplyProperties;
		}

		public RepositoryItemTextEdit Properties { get; }

		protected virtual RepositoryItemTextEdit CreateProperties() => new RepositoryItemTextEdit();

		protected virtual void ApplyProperties()
		{
			ReadOnly = Properties.ReadOnly;
			Properties.Appearance.ApplyTo(this);
			HorzAlignment h = Properties.Appearance.TextOptions.HAlignment;
			TextAlign = h == HorzAlignment.Center ? HorizontalAlignment.Center : h == HorzAlignment.Far ? HorizontalAlignment.Right : HorizontalAlignment.Left;
			BorderStyle = Properties.BorderStyle == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.Fixed3D;
		}
	}

	/// <summary>A text box with a button at its right; the button raises the editor's Click.</summary>
	public class ButtonEdit : TextEdit
	{
		public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;

		protected override RepositoryItemTextEdit CreateProperties() => new RepositoryItemButtonEdit();

		protected override void ApplyProperties()
		{
			base.ApplyProperties();
			while (Controls.Count < Properties.Buttons.Count)
			{
				Button b = new Button { Text = "...", Bounds = new Rectangle(ClientSize.Width - 22, 0, 22, ClientSize.Height), Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Right, Cursor = Cursors.Default };
				b.Click += (s, e) => OnClick(e);
				Controls.Add(b);
			}
		}
	}

	public class SpinEdit : NumericUpDown
	{
		public SpinEdit()
		{
			Minimum = int.MinValue;
			Maximum = int.MaxValue;
			Properties.Changed = delegate
			{
				ReadOnly = Properties.ReadOnly;
				Properties.Appearance.ApplyTo(this);
			};
		}

		public RepositoryItemSpinEdit Properties { get; } = new RepositoryItemSpinEdit();

		public object EditValue { get => Value; set => Value = Convert.ToDecimal(value); }

		public event EventHandler EditValueChanged;

		protected override void OnValueChanged(EventArgs e)
		{
			base.OnValueChanged(e);
			EditValueChanged?.Invoke(this, e);
		}
	}

	public class CheckEdit : CheckBox
	{
		public CheckEdit()
		{
			Properties.Changed = delegate
			{
				if (Properties.Caption != null)
				{
					Text = Properties.Caption;
				}
				AutoCheck = !Properties.ReadOnly;
				Properties.Appearance.ApplyTo(this);
			};
		}

		public RepositoryItemCheckEdit Properties { get; } = new RepositoryItemCheckEdit();
		public bool AutoSizeInLayoutControl { get; set; }
	}

	public class PictureEdit : PictureBox
	{
		public PictureEdit()
		{
			Properties.Changed = delegate
			{
				SizeMode = Properties.SizeMode == PictureSizeMode.Squeeze ? PictureBoxSizeMode.Zoom : PictureBoxSizeMode.Normal;
				Properties.Appearance.ApplyTo(this);
			};
		}

		public RepositoryItemPictureEdit Properties { get; } = new RepositoryItemPictureEdit();
	}

	/// <summary>One radio button per item, spread over the height of the box.</summary>
	public class RadioGroup : GroupBox
	{
		private object value;

		public RadioGroup()
		{
			Properties.Changed = Rebuild;
		}

		public RepositoryItemRadioGroup Properties { get; } = new RepositoryItemRadioGroup();

		public int SelectedIndex
		{
			get => Properties.Items.IndexOf(Properties.Items.FirstOrDefault(i => i.Button != null && i.Button.Checked));
			set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null;
		}

		public object EditValue
		{
			get => value;
			set
			{
				this.value = value;
				foreach (RadioGroupItem item in Properties.Items)
				{
					if (item.Button != null)
					{
						item.Button.Checked = Equals(item.Value, value);
					}
				}
			}
		}

		private void Rebuild()
		{
			Properties.Appearance.ApplyTo(this);
			if (Properties.Items.All(i => i.Button != null && Controls.Contains(i.Button)))
			{
				return;
			}
			Controls.Clear();
			int n = Math.Max(1, Properties.Items.Count);
			for (int i = 0; i < Properties.Items.Count; i++)
			{
				RadioGroupItem item = Properties.Items[i];
				item.Button = new RadioButton { Text = item.Description, Left = 8, Width = Width - 16, Anchor = AnchorStyles.Left | AnchorStyles.Right | AnchorStyles.Top };
				item.Button.Top = 6 + i * (Height - 12) / n + ((Height - 12) / n - item.Button.Height) / 2;
				item.Button.CheckedChanged += (s, e) => { if (((RadioButton)s).Checked) value = item.Value; };
				Controls.Add(item.Button);
			}
			EditValue = value;
		}
	}

	public class ProgressBarControl : ProgressBar
	{
		public ProgressBarControl()
		{
			Properties.Changed = delegate
			{
				Maximum = Properties.Maximum;
				Step = Properties.Step;
			};
		}

		public RepositoryItemProgressBar Properties { get; } = new RepositoryItemProgressBar();
		public int Position { get => Value; set => Value = Math.Max(Minimum, Math.Min(Maximum, value)); }
	}

	public class GroupControl : GroupBox, ISupportInitialize
	{
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class PanelControl : Panel, ISupportInitialize
	{
		public bool FireScrollEventOnMouseWheel { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}
}
