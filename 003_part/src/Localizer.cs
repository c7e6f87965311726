using System;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;

// ReSharper disable once CheckNamespace
class Localizer
{
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static string DecodeString(string text, int seed)
    {
        var sum = 191197067 + seed;
        var data = text.ToCharArray();

        for (var index = 0; index < data.Length; index++)
        {
            data[index] = (char)(((data[index] & 0xff) ^ sum++) << 8 | (byte)((data[index] >> 8) ^ sum++));
        }
        return String.Intern(new string(data));
    }

    // A decoded text as a window may show it: a lone surrogate, which X11's UTF-8 cannot carry, becomes a replacement character.
    internal static string Displayable(string text) => Encoding.UTF8.GetString(Encoding.UTF8.GetBytes(text ?? ""));

    // The texts of a form's or page's controls, before their windows are made (its own handle comes first).
    internal static void Displayable(Control parent)
    {
        foreach (Control control in parent.Controls)
        {
            string text = Displayable(control.Text);
            if (text != control.Text) control.Text = text;
            Displayable(control);
        }
    }
}
