/*
 * Shows one row of a snapshot as a caption label and three read-only text boxes, which are filled
 * with the current, minimum and maximum values. The constructor stores a device index and a row
 * index, builds the controls, and then calls UpdateValues. Each later UpdateValues call looks up
 * the same indexes in the snapshot it is given. The caption and unit text come from two switches
 * on the row's item kind. When the Palette flag is set, the caption is also rewritten in place.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;

public class ReportRow : UserControl
{
  /// <summary>
  /// Together with itemIndex, this picks out the row inside snapshot.Devices[...].Rows on every
  /// UpdateValues call, so the control follows one position rather than one Row object.
  /// </summary>
  private readonly int deviceIndex;

  private readonly int itemIndex;

  private IContainer components;

  private Label lblName;

  private Label lblSecondCaption;

  private Label lblThirdCaption;

  private TextEdit txtFirstValue;

  private TextEdit txtSecondValue;

  private TextEdit txtThirdValue;

  public ReportRow(Snapshot snapshot,int device,int item)
  {
    deviceIndex = device;
    itemIndex = item;
    InitializeComponent();
    // The controls exist only after InitializeComponent has run, so the colour and the label texts
    // must be set after that call.
    var foreColor = Palette.LabelTextColor;
    txtThirdValue.ForeColor = foreColor;
    txtSecondValue.ForeColor = foreColor;
    txtFirstValue.ForeColor = foreColor;
    lblName.Text = StringLookup.Resolve("",1);
    lblSecondCaption.Text = StringLookup.Resolve("",3);
    lblThirdCaption.Text = StringLookup.Resolve("",3);
    UpdateValues(snapshot);
  }

  /// <summary>
  /// Builds the caption first and then the three value texts. Any exception is logged and ignored,
  /// and the controls keep their previous texts. This happens, for example, when a new snapshot has
  /// fewer devices or rows than the stored indexes need.
  /// </summary>
  public void UpdateValues(Snapshot snapshot)
  {
    try
    {
      Row item = snapshot.Devices[deviceIndex].Rows[itemIndex];
      string caption = GetFormatType(item);
      string name;
      // GetFormatType returns an empty string for Voltage, Load, Factor, Power and SmallData. For
      // those kinds the label shows only the item name.
      if(caption.Length>0)
      {
        // The Replace calls run in order, and each one works on the output of the one before. The
        // flagged branch puts the caption before the rewritten name, while the other branch puts
        // the raw name first.
        if(Palette.__n6b86b273ff34fce19d6b804e)
        {
          name = item.Name;
          name = name.Replace(StringLookup.Resolve("",8),StringLookup.Resolve("",8));
          name = name.Replace(StringLookup.Resolve("",5),StringLookup.Resolve("",0));
          name = name.Replace(StringLookup.Resolve("",8),StringLookup.Resolve("",2));
          name = name.Replace(StringLookup.Resolve("",7),StringLookup.Resolve("",3));
          name = name.Replace(StringLookup.Resolve("",6),StringLookup.Resolve("",3));
          caption = string.Format(StringLookup.Resolve("",4),caption,name);
        }
        else
        {
          caption = string.Format(StringLookup.Resolve("",7),item.Name,caption);
        }
      }
      else
      {
        caption = item.Name;
      }
      lblName.Text = caption;
      // These checks are not exclusive. Each later comparison sees the text left by the earlier
      // ones, so one label can be mapped more than once in a single pass.
      if(Palette.__n6b86b273ff34fce19d6b804e)
      {
        if(lblName.Text==StringLookup.Resolve("",0))
        {
          lblName.Text = StringLookup.Resolve("",1);
        }
        if(lblName.Text==StringLookup.Resolve("",0))
        {
          lblName.Text = StringLookup.Resolve("",6);
        }
        if(lblName.Text==StringLookup.Resolve("",0))
        {
          lblName.Text = StringLookup.Resolve("",2);
        }
        if(lblName.Text==StringLookup.Resolve("",2))
        {
          lblName.Text = StringLookup.Resolve("",4);
        }
        if(lblName.Text==StringLookup.Resolve("",8))
        {
          lblName.Text = StringLookup.Resolve("",7);
        }
        if(lblName.Text==StringLookup.Resolve("",0))
        {
          lblName.Text = StringLookup.Resolve("",1);
        }
        if(lblName.Text==StringLookup.Resolve("",2))
        {
          lblName.Text = StringLookup.Resolve("",0);
        }
        if(lblName.Text==StringLookup.Resolve("",4))
        {
          lblName.Text = StringLookup.Resolve("",3);
        }
      }
      string firstText;
      string secondText;
      string thirdText;
      string measure = GetMeasureString(item);
      // Each temperature box gets the value and that value times 1.8 plus 32; a Current of 25
      // gives 77. Every other kind pairs the value with the unit text from GetMeasureString, so
      // the measure worked out for a temperature is never used.
      if(item.GetItemKind()==ItemKind.Temperature)
      {
        firstText = string.Format(StringLookup.Resolve("",2),item.Current,item.Current*1.8+32.0);
        secondText = string.Format(StringLookup.Resolve("",3),item.Min,item.Min*1.8+32.0);
        thirdText = string.Format(StringLookup.Resolve("",5),item.Max,item.Max*1.8+32.0);
      }
      else
      {
        firstText = string.Format(StringLookup.Resolve("",0),item.Current,measure);
        secondText = string.Format(StringLookup.Resolve("",3),item.Min,measure);
        thirdText = string.Format(StringLookup.Resolve("",5),item.Max,measure);
      }
      txtFirstValue.Text = firstText;
      txtSecondValue.Text = secondText;
      txtThirdValue.Text = thirdText;
    }
    catch(Exception ex)
    {
      ErrorLogger.IgnoreException(ex);
    }
  }

  /// <summary>
  /// Maps the item kind to a caption prefix. Several kinds map to the empty string, which
  /// UpdateValues treats as "no prefix". Any kind not listed falls to the default.
  /// </summary>
  private static string GetFormatType(Row item)
  {
    switch(item.GetItemKind())
    {
      case ItemKind.Voltage:
        return "";
      case ItemKind.Temperature:
        return StringLookup.Resolve("",3);
      case ItemKind.Clock:
        return StringLookup.Resolve("",4);
      case ItemKind.Load:
        return "";
      case ItemKind.Fan:
        return StringLookup.Resolve("",2);
      case ItemKind.Flow:
        return StringLookup.Resolve("",7);
      case ItemKind.Control:
        return StringLookup.Resolve("",5);
      case ItemKind.Level:
        return StringLookup.Resolve("",3);
      case ItemKind.Factor:
        return "";
      case ItemKind.Power:
        return "";
      case ItemKind.Data:
        return StringLookup.Resolve("",1);
      case ItemKind.SmallData:
        return "";
      default:
        return StringLookup.Resolve("",2);
    }
  }

  /// <summary>
  /// Maps the item kind to the unit text used for non-temperature rows. The empty string means that
  /// no unit is shown.
  /// </summary>
  private static string GetMeasureString(Row item)
  {
    switch(item.GetItemKind())
    {
      case ItemKind.Voltage:
        return StringLookup.Resolve("",7);
      case ItemKind.Temperature:
        return StringLookup.Resolve("",0);
      case ItemKind.Clock:
        return StringLookup.Resolve("",5);
      case ItemKind.Load:
        return StringLookup.Resolve("",0);
      case ItemKind.Fan:
        return StringLookup.Resolve("",1);
      case ItemKind.Flow:
        return "";
      case ItemKind.Control:
        return "";
      case ItemKind.Level:
        return StringLookup.Resolve("",3);
      case ItemKind.Factor:
        return "";
      case ItemKind.Power:
        return StringLookup.Resolve("",0);
      case ItemKind.Data:
        return "";
      case ItemKind.SmallData:
        return StringLookup.Resolve("",7);
      default:
        return "";
    }
  }

  protected override void Dispose(bool disposing)
  {
    if(disposing&&components!=null)
    {
      components.Dispose();
    }
    base.Dispose(disposing);
  }

  /// <summary>
  /// The name label sits at x 3, and the value boxes sit at x 110, 224 and 333 on a 412 by 22 row.
  /// ReportView adds 5 to the row height when it stacks rows.
  /// </summary>
  private void InitializeComponent()
  {
    lblName = new Label();
    lblSecondCaption = new Label();
    lblThirdCaption = new Label();
    txtFirstValue = new TextEdit();
    txtSecondValue = new TextEdit();
    txtThirdValue = new TextEdit();
    ((ISupportInitialize)(txtFirstValue.Properties)).BeginInit();
    ((ISupportInitialize)(txtSecondValue.Properties)).BeginInit();
    ((ISupportInitialize)(txtThirdValue.Properties)).BeginInit();
    this.SuspendLayout();
    lblName.AutoEllipsis = true;
    lblName.Location = new System.Drawing.Point(3,0);
    lblName.Name = StringLookup.Resolve("",8);
    lblName.Size = new System.Drawing.Size(101,20);
    lblName.TabIndex = 1;
    lblName.Text = StringLookup.Resolve("",7);
    lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
    lblSecondCaption.AutoSize = true;
    lblSecondCaption.Location = new System.Drawing.Point(198,3);
    lblSecondCaption.Name = StringLookup.Resolve("",7);
    lblSecondCaption.Size = new System.Drawing.Size(24,13);
    lblSecondCaption.TabIndex = 4;
    lblSecondCaption.Text = StringLookup.Resolve("",8);
    lblSecondCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
    lblThirdCaption.AutoSize = true;
    lblThirdCaption.Location = new System.Drawing.Point(304,3);
    lblThirdCaption.Name = StringLookup.Resolve("",4);
    lblThirdCaption.Size = new System.Drawing.Size(27,13);
    lblThirdCaption.TabIndex = 6;
    lblThirdCaption.Text = StringLookup.Resolve("",1);
    lblThirdCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
    txtFirstValue.Location = new System.Drawing.Point(110,1);
    txtFirstValue.Name = StringLookup.Resolve("",7);
    txtFirstValue.Properties.Appearance.BackColor = SystemColors.ControlLightLight;
    txtFirstValue.Properties.Appearance.Options.UseBackColor = true;
    txtFirstValue.Properties.Appearance.Options.UseTextOptions = true;
    txtFirstValue.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
    txtFirstValue.Properties.ReadOnly = true;
    txtFirstValue.Size = new System.Drawing.Size(85,20);
    txtFirstValue.TabIndex = 26;
    txtSecondValue.Location = new System.Drawing.Point(224,1);
    txtSecondValue.Name = StringLookup.Resolve("",4);
    txtSecondValue.Properties.Appearance.BackColor = SystemColors.ControlLightLight;
    txtSecondValue.Properties.Appearance.Options.UseBackColor = true;
    txtSecondValue.Properties.Appearance.Options.UseTextOptions = true;
    txtSecondValue.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
    txtSecondValue.Properties.ReadOnly = true;
    txtSecondValue.Size = new System.Drawing.Size(75,20);
    txtSecondValue.TabIndex = 27;
    txtThirdValue.Location = new System.Drawing.Point(333,1);
    txtThirdValue.Name = StringLookup.Resolve("",7);
    txtThirdValue.Properties.Appearance.BackColor = SystemColors.ControlLightLight;
    txtThirdValue.Properties.Appearance.Options.UseBackColor = true;
    txtThirdValue.Properties.Appearance.Options.UseTextOptions = true;
    txtThirdValue.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
    txtThirdValue.Properties.ReadOnly = true;
    txtThirdValue.Size = new System.Drawing.Size(75,20);
    txtThirdValue.TabIndex = 28;
    this.AutoScaleDimensions = new SizeF(6f,13f);
    this.AutoScaleMode = AutoScaleMode.Font;
    this.Controls.Add(txtThirdValue);
    this.Controls.Add(txtSecondValue);
    this.Controls.Add(txtFirstValue);
    this.Controls.Add(lblThirdCaption);
    this.Controls.Add(lblSecondCaption);
    this.Controls.Add(lblName);
    this.Name = StringLookup.Resolve("",7);
    this.Size = new System.Drawing.Size(412,22);
    ((ISupportInitialize)(txtFirstValue.Properties)).EndInit();
    ((ISupportInitialize)(txtSecondValue.Properties)).EndInit();
    ((ISupportInitialize)(txtThirdValue.Properties)).EndInit();
    this.ResumeLayout(false);
    this.PerformLayout();
  }
}
