/*
 * Provides a user-painted panel that fills its background with a linear gradient, clipped to an
 * outline that can have rounded corners, and can draw a single-line or 3D bevel border. Each
 * appearance property stores its value and calls Invalidate, so the next paint picks it up.
 * OnPaintBackground gets the outline from CreateBorderPath, which takes the radius from
 * EffectiveCornerRadius (clamped to half the client width and height) and uses the curveStyle
 * flags to choose which corners to round. The Fixed3D style uses the plain client rectangle, with
 * the bevel drawn by DrawBevelBorder.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

[ToolboxBitmap(typeof(Panel))]
public class GradientBorderPanel : UserControl
{

    #region Public Property

    [Description("The primary background color used to display text and graphics in the control.")]
    [DefaultValue(typeof(Color), "Window")]
    [Category("Appearance")]
    public Color PrimaryColor
    {
        get { return primaryColor; }
        set
        {
            primaryColor = value;
            Invalidate();
        }
    }

    [Category("Appearance")]
    [DefaultValue(typeof(Color), "Window")]
    [Description("The secondary background color used to paint the control.")]
    public Color SecondaryColor
    {
        get { return secondaryColor; }
        set
        {
            secondaryColor = value;
            Invalidate();
        }
    }

    /// <summary>
    /// When painting, the numeric value is cast to LinearGradientMode, except for Step4, which
    /// paints solid PrimaryColor.
    /// </summary>
    [DefaultValue(typeof(StepKind), "None")]
    [Description("The gradient direction used to paint the control.")]
    [Category("Appearance")]
    public StepKind GradientDirection
    {
        get { return gradientDirection; }
        set
        {
            gradientDirection = value;
            Invalidate();
        }
    }

    [Description("The border style used to paint the control.")]
    [DefaultValue(typeof(BorderStyle), "None")]
    [Category("Appearance")]
    public BorderStyle BorderLineStyle
    {
        get { return borderLineStyle; }
        set
        {
            borderLineStyle = value;
            Invalidate();
        }
    }

    [DefaultValue(typeof(Color), "WindowFrame")]
    [Description("The border color used to paint the control.")]
    [Category("Appearance")]
    public Color BorderColor
    {
        get { return borderColor; }
        set
        {
            borderColor = value;
            Invalidate();
        }
    }

    /// <summary>
    /// Pen width for FixedSingle; a width above 1 also insets the outline by half the width.
    /// </summary>
    [DefaultValue(typeof(int), "1")]
    [Description("The width of the border used to paint the control.")]
    [Category("Appearance")]
    public int BorderWidth
    {
        get { return borderWidth; }
        set
        {
            borderWidth = value;
            Invalidate();
        }
    }

    /// <summary>
    /// Clamped at paint time to half the client width and height.
    /// </summary>
    [Description("The radius of the curve used to paint the corners of the control.")]
    [DefaultValue(typeof(int), "0")]
    [Category("Appearance")]
    public int CornerRadius
    {
        get { return cornerRadius; }
        set
        {
            cornerRadius = value;
            Invalidate();
        }
    }

    /// <summary>
    /// Flags pick the corners to round; zero turns rounding off entirely.
    /// </summary>
    [Category("Appearance")]
    [Description("The style of the curves to be drawn on the control.")]
    [DefaultValue(typeof(FlagKind), "All")]
    public FlagKind CurveStyle
    {
        get { return curveStyle; }
        set
        {
            curveStyle = value;
            Invalidate();
        }
    }

    #endregion

    #region Constructors and Destructors

    /// <summary>
    /// The styles must be set before SetUpSurface, because WinForms rejects a transparent BackColor
    /// unless SupportsTransparentBackColor is on.
    /// </summary>
    public GradientBorderPanel()
    {
        InitializeControl();
        SetUpSurface();
    }

    #endregion

    #region Public Methods

    /// <summary>
    /// Draws a two-pixel sunken bevel, dark on the top and left edges and light on the bottom and
    /// right. The far edges come from Width and Height, which fits a rectangle at 0,0 such as
    /// ClientRectangle.
    /// </summary>
    public static void DrawBevelBorder(Graphics g, Rectangle r)
    {

        g.SmoothingMode = SmoothingMode.Default;
        g.DrawLine(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Y);
        g.DrawLine(SystemPens.ControlDark, r.X, r.Y, r.X, r.Height - 1);

        g.DrawLine(SystemPens.ControlDarkDark, r.X + 1, r.Y + 1, r.Width - 1, r.Y + 1);
        g.DrawLine(SystemPens.ControlDarkDark, r.X + 1, r.Y + 1, r.X + 1, r.Height - 1);

        g.DrawLine(SystemPens.ControlLight, r.X + 1, r.Height - 2, r.Width - 2, r.Height - 2);
        g.DrawLine(SystemPens.ControlLight, r.Width - 2, r.Y + 1, r.Width - 2, r.Height - 2);

        g.DrawLine(SystemPens.ControlLightLight, r.X, r.Height - 1, r.Width - 1, r.Height - 1);
        g.DrawLine(SystemPens.ControlLightLight, r.Width - 1, r.Y, r.Width - 1, r.Height - 1);
    }

    /// <summary>
    /// Rounds down through decimal: 7.9 gives 7 and -2.5 gives -3.
    /// </summary>
    public static int RoundToInt(double value)
    {
        return decimal.ToInt32(decimal.Floor(decimal.Parse(value.ToString())));
    }

    #endregion

    #region Private Properties

    /// <summary>
    /// E.g. a 100x40 client with radius 30: 30 does not exceed 50, but it exceeds 20, so the result
    /// is 20.
    /// </summary>
    private int EffectiveCornerRadius
    {
        get
        {
            var radius = 0;
            if (curveStyle != 0)
            {
                radius = (cornerRadius > ClientRectangle.Width / 2) ? RoundToInt(ClientRectangle.Width / 2) : cornerRadius;
                if (radius > ClientRectangle.Height / 2) radius = RoundToInt(ClientRectangle.Height / 2);
            }
            return radius;
        }
    }

    #endregion

    #region Private Functions

    private void InitializeControl()
    {
        // Double buffering avoids flicker, and ResizeRedraw repaints the whole control on every
        // resize, since the outline depends on its size.
        SetStyle(ControlStyles.DoubleBuffer, true);
        SetStyle(ControlStyles.AllPaintingInWmPaint, false);
        SetStyle(ControlStyles.ResizeRedraw, true);
        SetStyle(ControlStyles.UserPaint, true);
        SetStyle(ControlStyles.SupportsTransparentBackColor, true);
    }

    private void SetUpSurface()
    {
        SuspendLayout();
        BackColor = Color.Transparent;
        BorderLineStyle = BorderStyle.None;
        ResumeLayout(false);
    }

    #endregion

    #region Protected Methods

    protected override void OnPaintBackground(PaintEventArgs pevent)
    {
        base.OnPaintBackground(pevent);
        var p = CreateBorderPath();
        LinearGradientBrush br;
        var rect = ClientRectangle;
        // LinearGradientBrush rejects a rectangle with zero width or height, so a collapsed
        // dimension is raised to 1.
        if (rect.Width == 0) rect.Width++;
        if (ClientRectangle.Height == 0) rect.Height++;
        // Step4, the default, paints a solid fill by passing the same color twice.
        if (gradientDirection == StepKind.Step4)
        {
            br = new LinearGradientBrush(rect, primaryColor, primaryColor, LinearGradientMode.Vertical);
        } else
        {
            br = new LinearGradientBrush(rect, primaryColor, secondaryColor, (LinearGradientMode) gradientDirection);
        }
        pevent.Graphics.FillPath(br, p);
        br.Dispose();
        if (borderLineStyle == BorderStyle.FixedSingle)
        {
            var bp = new Pen(borderColor, borderWidth);
            pevent.Graphics.DrawPath(bp, p);
            bp.Dispose();
        } else if (borderLineStyle == BorderStyle.Fixed3D)
        {
            // The bevel follows the client rectangle, not the path.
            DrawBevelBorder(pevent.Graphics, ClientRectangle);
        }
        br.Dispose();
        p.Dispose();
    }

    #endregion

    /// <summary>
    /// Returns the outline in client coordinates; the caller owns the path and disposes of it.
    /// </summary>
    protected GraphicsPath CreateBorderPath()
    {
        var graph = new GraphicsPath();
        if (borderLineStyle == BorderStyle.Fixed3D)
        {
            graph.AddRectangle(ClientRectangle);
        } else
        {
            try
            {
                var radius = 0;
                var r = ClientRectangle;
                var border = 0;
                if (borderLineStyle == BorderStyle.FixedSingle)
                {
                    // E.g. a border width of 4 insets the outline by 2, and a width of 1 insets it
                    // by 0.
                    if (borderWidth > 1) border = RoundToInt(BorderWidth / 2);
                    radius = EffectiveCornerRadius;
                } else if (borderLineStyle == BorderStyle.None)
                {
                    radius = EffectiveCornerRadius;
                }
                // With no rounding, the outline is just the client rectangle, shrunk by the inset.
                if (radius == 0)
                {
                    graph.AddRectangle(Rectangle.Inflate(r, -border, -border));
                    return graph;
                }
                // The last pixel column and row inside the inset.
                var right = r.Width - 1 - border;
                var bottom = r.Height - 1 - border;
                int diameter;
                // add the right-top corner
                if ((curveStyle & FlagKind.Option2) != 0)
                {
                    diameter = radius * 2;
                } else
                {
                    // A 1-pixel arc acts as a square corner while keeping the four arcs in one
                    // connected figure.
                    diameter = 1;
                }
                // The arcs run clockwise from the top right, and GraphicsPath joins consecutive
                // arcs with straight edges.
                graph.AddArc(right - diameter, border, diameter, diameter, 270, 90);
                // add the bottom-right corner
                if ((curveStyle & FlagKind.Option8) != 0)
                {
                    diameter = radius * 2;
                } else
                {
                    diameter = 1;
                }
                graph.AddArc(right - diameter, bottom - diameter, diameter, diameter, 0, 90);
                // add the bottom-left corner
                if ((curveStyle & FlagKind.Option4) != 0)
                {
                    diameter = radius * 2;
                } else
                {
                    diameter = 1;
                }
                graph.AddArc(border, bottom - diameter, diameter, diameter, 90, 90);
                // add the top-left corner
                if ((curveStyle & FlagKind.Option1) != 0)
                {
                    diameter = radius * 2;
                } else
                {
                    diameter = 1;
                }
                graph.AddArc(border, border, diameter, diameter, 180, 90);
                // close the start point
                graph.CloseFigure();
            }
            catch (Exception)
            {
                // On any failure, falls back to the full client rectangle so that painting still
                // has an outline.
                graph.AddRectangle(ClientRectangle);
            }
        }
        return graph;
    }

    private Color primaryColor = SystemColors.Window;

    private Color secondaryColor = SystemColors.Window;

    private Color borderColor = SystemColors.WindowFrame;

    private int borderWidth = 1;

    private int cornerRadius;

    /// <summary>
    /// Matches the designer default "All".
    /// </summary>
    private FlagKind curveStyle = FlagKind.Option15;

    /// <summary>
    /// Solid PrimaryColor fill by default.
    /// </summary>
    private StepKind gradientDirection = StepKind.Step4;

    private BorderStyle borderLineStyle;
}
