/*
 * Shows one selected row of a host form's list view, lets the user pick a new folder or restore a
 * default one, copies or moves that folder's tree, and writes the resulting path into the
 * registry. The static ActiveHost must be set before the form is built, because the constructor
 * and both action handlers read its listView1 selection. After an action the form clears and
 * refills that list through LoadListItems and then calls ProfileRefresher.Refresh. The constructor
 * and the list colors rely on IsKnownLocation, which compares a path with a default built from the
 * user's profile root and user name. File work goes through PrepareCopy or PrepareMove, which
 * store source and target in fields that the recursive copy helpers read.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.LookAndFeel;
using Microsoft.Win32;
using System.IO;

public class CopyProfileForm : BaseForm
{
    /// <summary>
    /// Holds the registry value name most recently read by the loop in LoadListItems; it is static,
    /// so every instance shares it.
    /// </summary>
    private static string valueName;
    /// <summary>
    /// Host form whose listView1 is read for the selection and rebuilt after an action; it must be
    /// assigned before the constructor runs, or that constructor throws on the null reference.
    /// </summary>
    public static ProfileHost ActiveHost;
    /// <summary>
    /// Last row built by LoadListItems; it is static and overwritten for each registry value.
    /// </summary>
    private static ListViewItem listItem;
    /// <summary>
    /// Registry key opened by LoadListItems; each of its two blocks reassigns it before reading.
    /// </summary>
    private static RegistryKey folderKey;
    private string mode;
    private bool copy;
    /// <summary>
    /// Destination root for the copy, set by PrepareCopy or PrepareMove before CopyFolder runs;
    /// CopySubfolders builds each nested target path from it.
    /// </summary>
    private string targetFolder;
    /// <summary>
    /// Source root for the copy; CopySubfolders strips its length from each subdirectory path, so
    /// it must stay fixed for the whole recursive walk.
    /// </summary>
    private string sourceFolder;

    #region  Constructors and destructors

    /// <summary>
    /// Builds the controls and then fills the labels from the host's first selected row: column 0
    /// goes to label1 and column 1, the current path, goes to label3. With no selection both labels
    /// stay empty, which later blocks restore and skips the drive checks in IsTargetValid.
    /// </summary>
    public CopyProfileForm()
    {
        InitializeComponent();
        pictureEdit1.Image = ImageLoader.GetBitmap(StringLookup.Resolve("Image_20Label", 3));
        if (ActiveHost.listView1.SelectedItems.Count != 0)
        {
            label1.Text   = ActiveHost.listView1.SelectedItems[0].Text;
            label3.Text   = ActiveHost.listView1.SelectedItems[0].SubItems[1].Text;
            // The restore button is enabled only when the current path differs from the default
            // that IsKnownLocation builds for the value name in column 2.
            simpleButton1.Enabled = !IsKnownLocation(ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text);
        }

        // Runs after InitializeComponent, so the resolved texts replace the ones the designer set.
        RefreshTexts();
    }


    #endregion
    #region Texts

    /// <summary>
    /// Sets label, button and caption texts, the radio group's starting value and its item
    /// descriptions from StringLookup. It indexes items 0 to 2 directly, so it depends on
    /// InitializeComponent having added exactly three radio items.
    /// </summary>
    public void RefreshTexts()
    {
        label5.Text    = StringLookup.Resolve("Cambiar_20ubicación", 0);
        label2.Text    = StringLookup.Resolve("Nombre", 2);
        label4.Text    = StringLookup.Resolve("Nombre", 2);
        radioGroup1.EditValue = StringLookup.Resolve("2", 6);
        simpleButton1.Text     = StringLookup.Resolve("Aceptar", 7);
        simpleButton3.Text     = StringLookup.Resolve("Cancelar", 1);
        simpleButton2.Text     = StringLookup.Resolve("Aceptar", 7);
        this.Text     = StringLookup.Resolve("Cambiar_20ubicación", 6);
        radioGroup1.Properties.Items[0].Description = StringLookup.Resolve("Nombre", 1);
        radioGroup1.Properties.Items[1].Description = StringLookup.Resolve("Nombre", 0);
        radioGroup1.Properties.Items[2].Description = StringLookup.Resolve("Nombre", 2);
    }

    #endregion
    #region  Handles

    // / SELECT NEW PATH
    private void OnBrowseClick(object sender, EventArgs e)
    {
        // Lets the user pick or create a destination, then proposes a full target by appending the
        // current folder's last name to it.
        folderBrowserDialog1.ShowNewFolderButton = true;
        folderBrowserDialog1.Description         = StringLookup.Resolve("Seleccione la ubicación", 8);
        if (folderBrowserDialog1.ShowDialog() == DialogResult.OK)
        {
            string newpath = folderBrowserDialog1.SelectedPath;
            // Adds the resolved separator only when the chosen path does not already end with it,
            // so the folder name is not doubled or run together.
            if (!newpath.EndsWith(StringLookup.Resolve("\\", 2)))
            {
                newpath = newpath + StringLookup.Resolve(@"\", 3);
            }

            if (label3.Text != "")
            {
                // Path.GetFileName returns the last segment: for a current path of
                // C:\Users\me\Docs it yields Docs, so the proposed target is the chosen folder
                // plus Docs. Without a current path the row's displayed name from label1 is used.
                buttonEdit1.Text = newpath + Path.GetFileName(label3.Text);
            }
            
            else {
                buttonEdit1.Text = newpath + label1.Text;
            }
        }
    }
    // / NO CHANGE, CLOSE
    private void OnCloseClick(object sender, EventArgs e)
    {
        Close();
    }
    /// <summary>
    /// Validates the target, runs the selected operation on the current path and the new one,
    /// rebuilds the host list and closes the form. Once validation passes the form closes even when
    /// the operation throws, because the catch only logs.
    /// </summary>
    private void OnApplyClick(object sender, EventArgs e)
    {
        // / CHANGE AND COPY TO DESIRED LOCATION
        if (IsTargetValid())
        {
            this.Cursor = Cursors.WaitCursor;
            try
            {
                // The selected radio index is turned into text and compared with resolved strings;
                // each branch passes a different operation code to ApplyOperation along with the
                // row's flag column 3 and registry value name column 2.
                if (radioGroup1.SelectedIndex.ToString() == StringLookup.Resolve("0", 4))
                {
                    ApplyOperation(StringLookup.Resolve("2", 6), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text, buttonEdit1.Text);
                }
                else if (radioGroup1.SelectedIndex.ToString() == StringLookup.Resolve("1", 8))
                {
                    ApplyOperation(StringLookup.Resolve("6", 2), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text, buttonEdit1.Text);
                }
                else
                {
                    ApplyOperation(StringLookup.Resolve("8", 3), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text, buttonEdit1.Text);
                }

                // Lets pending window messages run before the host list is cleared and refilled
                // from the registry, so the list shows the values just written.
                Application.DoEvents();
                ActiveHost.listView1.Items.Clear();
                LoadListItems(ActiveHost.listView1);
                ProfileRefresher.Refresh();
            }
            catch (Exception ex)
            {
                ErrorLogger.WriteToEventLog(ex);
            }

            Close();
        }
    }

    #endregion
    #region Methods

    /// <summary>
    /// Adds one row from a value of a LocalMachine subkey, then one row for each value of a
    /// CurrentUser subkey. Each row holds the classified name, the path, the registry value name
    /// and a flag that ApplyOperation and ApplySetting later use to choose the hive.
    /// </summary>
    public void LoadListItems(ListView list)
    {
        // The same array is refilled for each row; ListViewItem builds its subitems from the
        // strings when it is constructed, so later refills leave earlier rows unchanged.
        string[] row = new string[4];
        try
        {
            // If OpenSubKey returns null because the subkey is absent, the GetValue call below
            // throws; the catch logs it and no LocalMachine row is added, but the CurrentUser
            // block still runs.
            folderKey = Registry.LocalMachine.OpenSubKey(StringLookup.Resolve("Software\\Microsoft\\Windows\\CurrentVersion\\Explorer\\Shell Folders", 6));

            // / HKEY_LOCAL_MACHINE

            row[0] = ClassifyName(StringLookup.Resolve("Version", 4));
            row[1] = Convert.ToString(folderKey.GetValue(StringLookup.Resolve("5", 2)));
            row[2] = StringLookup.Resolve("_301", 7);
            row[3] = StringLookup.Resolve("1", 1);

            listItem = new ListViewItem(row);

            // Color rule shared with the loop below: Maroon when the name is in
            // IsListedKnownLocation's list and the path equals its default, Navy when the path
            // differs from the default or the name has no default, Black when it matches a default
            // for a name outside that list.
            if (IsListedKnownLocation(row[2], row[1]))
            {
                listItem.ForeColor = Color.Maroon;
            }
            else if (IsKnownLocation(row[2], row[1]) == false)
            {
                listItem.ForeColor = Color.Navy;
            }
            else {
                listItem.ForeColor = Color.Black;
            }

            list.Items.Add(listItem);
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }

        // Runs in its own try, so a failure here keeps any row added above; an exception partway
        // through the loop keeps the rows already added and drops the rest.
        try
        {
            folderKey = Registry.CurrentUser.OpenSubKey(StringLookup.Resolve("Version", 4));

            foreach (var name in folderKey.GetValueNames())
            {
                valueName = name;
                row[0] = ClassifyName(valueName);
                row[1] = Convert.ToString(folderKey.GetValue(valueName));
                row[2] = valueName;
                row[3] = StringLookup.Resolve("0", 0);
                listItem = new ListViewItem(row);
                if (IsListedKnownLocation(row[2], row[1]))
                {
                    listItem.ForeColor = Color.Maroon;
                }
                else if (IsKnownLocation(row[2], row[1]) == false)
                {
                    listItem.ForeColor = Color.Navy;
                }
                else {
                    listItem.ForeColor = Color.Black;
                }

                list.Items.Add(listItem);
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }

    /// <summary>
    /// Copies or moves the folder tree from olddir to newdir, and writes newdir as an expandable
    /// string under value dirname in the hive that regname selects.
    /// </summary>
    public void ApplyOperation(string operation, string regname, string dirname, string olddir, string newdir)
    {
        try
        {
            // Both directories must be non-empty before any file work starts; if either is empty,
            // or the operation matches neither code, the files are not touched but the registry
            // write below still happens.
            if (olddir != "" & newdir != "")
            {
                if (operation == StringLookup.Resolve("5", 2))
                {
                    PrepareMove(olddir, newdir, true);
                }
                else if (operation == StringLookup.Resolve("Version", 6))
                {
                    PrepareCopy(olddir, newdir, true);
                }
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
            // When the copy or move throws, the exception is logged and the registry is left
            // unchanged, so the stored path never points to a copy that failed.
            return;
        }

        if (regname == StringLookup.Resolve("4", 7))
        {
            // CreateSubKey opens the subkey or creates it and opens it writable. An exception
            // here, such as an access error on the LocalMachine branch, is not caught in this
            // method and reaches the caller's catch.
            Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("1", 8))
                    .SetValue(dirname, newdir, RegistryValueKind.ExpandString);
        }
        else if (regname == StringLookup.Resolve("Nombre", 2))
        {
            Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("1", 8))
                    .SetValue(dirname, newdir, RegistryValueKind.ExpandString);
        }
    }

    /// <summary>
    /// Shows a message and returns false for an empty target or one of three characters or fewer; a
    /// bare drive root such as D:\ has length 3 and is rejected.
    /// </summary>
    private bool IsTargetValid()
    {
        if (buttonEdit1.Text == "")
        {
            MessageBox.Show(StringLookup.Resolve("Missing_20Path", 0), StringLookup.Resolve("5", 4), MessageBoxButtons.OK, MessageBoxIcon.Error);
            buttonEdit1.Focus();
            return false;
        }

        if (buttonEdit1.Text.Length <= 3)
        {
            MessageBox.Show(StringLookup.Resolve("Wrong_Path", 0), StringLookup.Resolve("_385", 6), MessageBoxButtons.OK, MessageBoxIcon.Error);
            buttonEdit1.Focus();
            return false;
        }

        // These checks run only when there is a current path. Matching first characters, compared
        // without case, mean the same drive and prompt a Yes/No question, where No cancels. A
        // target equal to the current path, also without case, is refused.
        if (label3.Text != "")
        {
            char targetDrive = buttonEdit1.Text[0];
            char currentDrive = label3.Text[0];
            if (targetDrive.ToString().ToLower() == currentDrive.ToString().ToLower())
            {
                if (MessageBox.Show(StringLookup.Resolve("Missing_20Path", 4), StringLookup.Resolve("Version", 8), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return false;
                }
            }

            if (buttonEdit1.Text.ToLower() == label3.Text.ToLower())
            {
                MessageBox.Show(StringLookup.Resolve("Estimado_20usuario,_0020tiene_20los_20permisos_20de_Administrador_3f_0020Por_20favor_20utilice_20siempre_20privilegios_20de_20administración._0020Muchas_20gracias_2e", 7), StringLookup.Resolve("Version", 8), MessageBoxButtons.OK, MessageBoxIcon.Error);
                buttonEdit1.Focus();
                return false;
            }
        }

        return true;
    }

    /// <summary>
    /// Maps a registry value name to the text shown in the first column. The name is lowercased
    /// first and the when guards are tested from the top, so the first match wins; a name with no
    /// match is returned lowercased rather than in its original case.
    /// </summary>
    public string ClassifyName(string name)
    {
        name = name.ToLower();
        switch (name)
        {
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 2);
            case var key when key == StringLookup.Resolve("", 8):
                return StringLookup.Resolve("", 7);
            case var key when key == StringLookup.Resolve("", 3):
                return StringLookup.Resolve("", 2);
            case var key when key == StringLookup.Resolve("", 1):
                return StringLookup.Resolve("", 7);
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 7);
            case var key when key == StringLookup.Resolve("", 2):
                return StringLookup.Resolve("", 3);
            case var key when key == StringLookup.Resolve("", 5):
                return StringLookup.Resolve("", 6);
            case var key when key == StringLookup.Resolve("", 4):
                return StringLookup.Resolve("", 1);
            case var key when key == StringLookup.Resolve("", 3):
                return StringLookup.Resolve("", 8);
            case var key when key == StringLookup.Resolve("", 3):
                return StringLookup.Resolve("", 3);
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 3);
            case var key when key == StringLookup.Resolve("", 7):
                return StringLookup.Resolve("", 5);
            case var key when key == StringLookup.Resolve("", 2):
                return StringLookup.Resolve("", 5);
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 7);
            case var key when key == StringLookup.Resolve("", 7):
                return StringLookup.Resolve("", 6);
            case var key when key == StringLookup.Resolve("", 6):
                return StringLookup.Resolve("", 1);
            case var key when key == StringLookup.Resolve("", 3):
                return StringLookup.Resolve("", 1);
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 3);
            case var key when key == StringLookup.Resolve("", 2):
                return StringLookup.Resolve("", 7);
            case var key when key == StringLookup.Resolve("", 7):
                return StringLookup.Resolve("", 2);
            case var key when key == StringLookup.Resolve("", 7):
                return StringLookup.Resolve("", 3);
            case var key when key == StringLookup.Resolve("", 0):
                return StringLookup.Resolve("", 8);
            case var key when key == StringLookup.Resolve("", 8):
                return StringLookup.Resolve("", 3);
            default:
                {
                    return name;
                }
        }
    }

    /// <summary>
    /// Returns true only when the lowercased name is one of the resolved names in the array and its
    /// path also equals the default from IsKnownLocation; a repeated entry in the array does not
    /// change the result.
    /// </summary>
    private bool IsListedKnownLocation(string name, string path)
    {
        name = name.ToLower();
        string[] names = new string[]
        {
            StringLookup.Resolve("", 6),
            StringLookup.Resolve("", 0),
            StringLookup.Resolve("", 5),
            StringLookup.Resolve("", 2),
            StringLookup.Resolve("", 2),
            StringLookup.Resolve("", 3)
        };
        foreach (var candidate in names)
        {
            if (name == candidate && IsKnownLocation(name, path))
            {
                return true;
            }
        }

        return false;
    }

    /// <summary>
    /// Builds the default folder for a value name and compares it with path without regard to case.
    /// Unknown names leave defaultPath empty and return false.
    /// </summary>
    public bool IsKnownLocation(string name, string path)
    {
        string defaultPath = "";
        // Joins the root of the user profile path, a resolved segment and the user name: a profile
        // at C:\Users\me gives C:\ plus the segment plus me.
        string userFolder = Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)) + StringLookup.Resolve("", 5) + Environment.UserName;
        name = name.ToLower();
        switch (name)
        {
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 6);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 4);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 2);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 3);
                break;
            case var key when key == StringLookup.Resolve("", 1):
                defaultPath = userFolder + StringLookup.Resolve("", 5);
                break;
            case var key when key == StringLookup.Resolve("", 2):
                defaultPath = userFolder + StringLookup.Resolve("", 7);
                break;
            case var key when key == StringLookup.Resolve("", 6):
                defaultPath = userFolder + StringLookup.Resolve("", 1);
                break;
            case var key when key == StringLookup.Resolve("", 3):
                defaultPath = userFolder + StringLookup.Resolve("", 1);
                break;
            case var key when key == StringLookup.Resolve("", 7):
                defaultPath = userFolder + StringLookup.Resolve("", 4);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 6);
                break;
            case var key when key == StringLookup.Resolve("", 6):
                defaultPath = userFolder + StringLookup.Resolve("", 2);
                break;
            case var key when key == StringLookup.Resolve("", 2):
                defaultPath = userFolder + StringLookup.Resolve("", 3);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 3);
                break;
            case var key when key == StringLookup.Resolve("", 3):
                defaultPath = userFolder + StringLookup.Resolve("", 5);
                break;
            case var key when key == StringLookup.Resolve("", 7):
                defaultPath = userFolder + StringLookup.Resolve("", 4);
                break;
            case var key when key == StringLookup.Resolve("", 3):
                defaultPath = userFolder + StringLookup.Resolve("", 6);
                break;
            case var key when key == StringLookup.Resolve("", 2):
                defaultPath = userFolder + StringLookup.Resolve("", 3);
                break;
            case var key when key == StringLookup.Resolve("", 7):
                defaultPath = userFolder + StringLookup.Resolve("", 3);
                break;
            case var key when key == StringLookup.Resolve("", 6):
                defaultPath = userFolder + StringLookup.Resolve("", 7);
                break;
            case var key when key == StringLookup.Resolve("", 8):
                defaultPath = userFolder + StringLookup.Resolve("", 5);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 6);
                break;
            case var key when key == StringLookup.Resolve("", 4):
                // One case uses the parent of the system directory instead of the user folder; a
                // system directory of C:\Windows\System32 gives C:\Windows as the base.
                defaultPath = Directory.GetParent(Environment.SystemDirectory) + StringLookup.Resolve("", 5);
                break;
            case var key when key == StringLookup.Resolve("", 0):
                defaultPath = userFolder + StringLookup.Resolve("", 1);
                break;
        }

        if (defaultPath != "")
        {
            try
            {
                // A null path throws on ToLower; the catch logs it and the method returns false.
                if (path.ToLower() == defaultPath.ToLower())
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                ErrorLogger.WriteToEventLog(ex);
            }
        }

        return false;
    }

    /// <summary>
    /// Stores source and target in the shared fields and runs the recursive copy, leaving the
    /// source in place. Exceptions from CopyFolder reach the caller.
    /// </summary>
    public void PrepareCopy(string source, string destination, bool keep)
    {
        sourceFolder = source;
        targetFolder = destination;
        copy = keep;
        mode = StringLookup.Resolve("_307", 7);
        CopyFolder();
    }

    /// <summary>
    /// Copies the tree and then deletes the source recursively. A copy exception propagates before
    /// the delete, so the source is removed only after a copy that did not throw. Delete errors are
    /// swallowed, which can leave both folders in place.
    /// </summary>
    public void PrepareMove(string source, string destination, bool keep)
    {
        sourceFolder = source;
        targetFolder = destination;
        copy = keep;
        mode = StringLookup.Resolve("_308", 8);
        CopyFolder();
        try
        {
            Directory.Delete(sourceFolder, true);
        }
        catch
        {
        }
    }

    /// <summary>
    /// Creates the target root if needed, copies the top-level files, then walks the subfolders.
    /// Each failure is logged and rethrown, so the first failed file stops the whole copy and the
    /// caller logs the same exception again.
    /// </summary>
    private void CopyFolder()
    {
        try
        {
            if (!Directory.Exists(targetFolder))
            {
                Directory.CreateDirectory(targetFolder);
            }

            // Application.DoEvents here and in the helpers lets the form process messages during a
            // long copy on the UI thread.
            Application.DoEvents();

            CopyFiles(sourceFolder, targetFolder);
            CopySubfolders(sourceFolder);
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
            throw;
        }
    }

    /// <summary>
    /// Recreates each subfolder of folder under targetFolder, then copies its files and descends
    /// into it, depth first.
    /// </summary>
    private void CopySubfolders(string folder)
    {
        foreach (var subdir in Directory.GetDirectories(folder))
        {
            // Takes the part of subdir after sourceFolder plus one separator character: source
            // C:\A and subdir C:\A\B\C remove five characters and leave B\C, so the new folder is
            // targetFolder plus the separator plus B\C. This relies on subdir starting with
            // sourceFolder exactly as stored.
            string subfolder = targetFolder + StringLookup.Resolve(@"\", 5) + subdir.Remove(0, sourceFolder.Length + 1);
            Directory.CreateDirectory(subfolder);
            try
            {
                CopyFiles(subdir, subfolder);
                CopySubfolders(subdir);
            }
            catch (Exception ex)
            {
                ErrorLogger.WriteToEventLog(ex);
                throw;
            }

            Application.DoEvents();
        }
    }

    /// <summary>
    /// Copies each file directly in folder into dest under the same file name, with overwrite set
    /// to true, so existing files at the target are replaced.
    /// </summary>
    private void CopyFiles(string folder, string dest)
    {
        foreach (var filename in Directory.GetFiles(folder))
        {
            try
            {
                File.Copy(filename, dest + StringLookup.Resolve(@"\", 3) + Path.GetFileName(filename), true);
            }
            catch (Exception ex)
            {
                ErrorLogger.WriteToEventLog(ex);
                throw;
            }

            Application.DoEvents();
        }
    }

    /// <summary>
    /// Moves or copies the current folder back to its default location and stores the matching
    /// registry value. It needs a current path in label3 and a Yes answer; in both early returns
    /// the form stays open.
    /// </summary>
    private void OnRestoreClick(object sender, EventArgs e)
    {
        if (label3.Text == "")
        {
            MessageBox.Show(StringLookup.Resolve("Restaurar_20Requerido", 3), StringLookup.Resolve("6", 5), MessageBoxButtons.OK, MessageBoxIcon.Error);
            return;
        }

        if (MessageBox.Show(StringLookup.Resolve("_309", 4) + label1.Text + StringLookup.Resolve("6", 5), StringLookup.Resolve("6", 5), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
        {
            return;
        }

        try
        {
            // As in OnApplyClick, the radio index is compared as text to choose the operation code
            // passed to ApplySetting, together with the row's flag column and value name column.
            if (radioGroup1.SelectedIndex.ToString() == StringLookup.Resolve("0", 0))
            {
                ApplySetting(StringLookup.Resolve("5", 2), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text);
            }
            else if (radioGroup1.SelectedIndex.ToString() == StringLookup.Resolve("Nombre", 5))
            {
                ApplySetting(StringLookup.Resolve("_301", 7), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text);
            }
            else
            {
                ApplySetting(StringLookup.Resolve("Version", 8), ActiveHost.listView1.SelectedItems[0].SubItems[3].Text, ActiveHost.listView1.SelectedItems[0].SubItems[2].Text, label3.Text);
            }

            ActiveHost.listView1.Items.Clear();
            LoadListItems(ActiveHost.listView1);
            ProfileRefresher.Refresh();
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }

        // Reached after success or after a logged exception, so the form closes in both cases.
        Close();
    }

    /// <summary>
    /// Chooses, for the lowercased value name, the default folder (filepath) and the text to store
    /// in the registry (regpath). It moves or copies the current path to filepath, then writes
    /// regpath, not filepath, under the value name.
    /// </summary>
    public void ApplySetting(string operation, string regname, string dirname, string path)
    {
        string regpath = "";
        string filepath = "";
        string userFolder = Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)) + StringLookup.Resolve("", 1) + Environment.UserName;
        // The name is lowercased here and that form is also used as the registry value name
        // written below; Windows registry value names do not depend on case.
        dirname = dirname.ToLower();
        if (regname == StringLookup.Resolve("4", 5))
        {
            // Cases are tested from the top and the first match wins. An unmatched name leaves
            // both strings empty.
            switch (dirname)
            {
                case var key when key == StringLookup.Resolve("", 5):
                    regpath = StringLookup.Resolve("", 6);
                    filepath = userFolder + StringLookup.Resolve("", 7);
                    break;
                case var key when key == StringLookup.Resolve("", 8):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 6);
                    break;
                case var key when key == StringLookup.Resolve("", 1):
                    regpath = StringLookup.Resolve("", 7);
                    filepath = userFolder + StringLookup.Resolve("", 2);
                    break;
                case var key when key == StringLookup.Resolve("", 4):
                    regpath = StringLookup.Resolve("", 3);
                    filepath = userFolder + StringLookup.Resolve("", 8);
                    break;
                case var key when key == StringLookup.Resolve("", 6):
                    regpath = StringLookup.Resolve("", 8);
                    filepath = userFolder + StringLookup.Resolve("", 4);
                    break;
                case var key when key == StringLookup.Resolve("", 0):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 1);
                    break;
                case var key when key == StringLookup.Resolve("", 4):
                    regpath = StringLookup.Resolve("", 8);
                    filepath = userFolder + StringLookup.Resolve("", 6);
                    break;
                case var key when key == StringLookup.Resolve("", 6):
                    regpath = StringLookup.Resolve("", 4);
                    filepath = userFolder + StringLookup.Resolve("", 5);
                    break;
                case var key when key == StringLookup.Resolve("", 6):
                    regpath = StringLookup.Resolve("", 0);
                    filepath = userFolder + StringLookup.Resolve("", 8);
                    break;
                case var key when key == StringLookup.Resolve("", 1):
                    regpath = StringLookup.Resolve("", 3);
                    filepath = userFolder + StringLookup.Resolve("", 7);
                    break;
                case var key when key == StringLookup.Resolve("", 3):
                    regpath = StringLookup.Resolve("", 6);
                    filepath = userFolder + StringLookup.Resolve("", 2);
                    break;
                case var key when key == StringLookup.Resolve("", 4):
                    regpath = StringLookup.Resolve("", 1);
                    filepath = userFolder + StringLookup.Resolve("", 8);
                    break;
                case var key when key == StringLookup.Resolve("", 2):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 6);
                    break;
                case var key when key == StringLookup.Resolve("", 7):
                    regpath = StringLookup.Resolve("", 6);
                    filepath = userFolder + StringLookup.Resolve("", 1);
                    break;
                case var key when key == StringLookup.Resolve("", 3):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 4);
                    break;
                case var key when key == StringLookup.Resolve("", 0):
                    regpath = StringLookup.Resolve("", 4);
                    filepath = userFolder + StringLookup.Resolve("", 4);
                    break;
                case var key when key == StringLookup.Resolve("", 2):
                    regpath = StringLookup.Resolve("", 4);
                    filepath = userFolder + StringLookup.Resolve("", 7);
                    break;
                case var key when key == StringLookup.Resolve("", 3):
                    regpath = StringLookup.Resolve("", 1);
                    filepath = userFolder + StringLookup.Resolve("", 2);
                    break;
                case var key when key == StringLookup.Resolve("", 3):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 0);
                    break;
                case var key when key == StringLookup.Resolve("", 6):
                    regpath = StringLookup.Resolve("", 2);
                    filepath = userFolder + StringLookup.Resolve("", 1);
                    break;
                case var key when key == StringLookup.Resolve("", 1):
                    regpath = StringLookup.Resolve("", 3);
                    filepath = userFolder + StringLookup.Resolve("", 6);
                    break;
                case var key when key == StringLookup.Resolve("", 6):
                    regpath = StringLookup.Resolve("", 1);
                    filepath = userFolder + StringLookup.Resolve("", 8);
                    break;
                default:
                    {
                        break;
                    }
            }
        }
        else if (regname == StringLookup.Resolve("Version", 2))
        {
            // The other hive uses a single fixed registry text and a folder under the parent of
            // the system directory.
            regpath = StringLookup.Resolve("0", 1);
            filepath = Directory.GetParent(Environment.SystemDirectory) + StringLookup.Resolve("4", 8);
        }

        // Without a try here, a failed move or copy throws out of the method before the registry
        // write and is logged by OnRestoreClick. An empty filepath makes CreateDirectory throw in
        // CopyFolder, so nothing is written in that case either.
        if (operation == StringLookup.Resolve("8", 5))
        {
            PrepareMove(path, filepath, true);
        }
        else if (operation == StringLookup.Resolve("Nombre", 5))
        {
            PrepareCopy(path, filepath, true);
        }

        if (regname == StringLookup.Resolve("4", 5))
        {
            Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("4", 2))
                    .SetValue(dirname, regpath, RegistryValueKind.ExpandString);
        }
        else if (regname == StringLookup.Resolve("Version", 4))
        {
            Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("4", 2))
                    .SetValue(dirname, regpath, RegistryValueKind.ExpandString);
        }
    }

    #endregion
    #region Designer

    /// <summary>
    /// Designer-created controls. Their Click handlers and texts are set in InitializeComponent,
    /// and RefreshTexts replaces the texts afterward.
    /// </summary>
    private IContainer components;
    private Label label1;
    private Label label2;
    private Label label5;
    private Label label3;
    private Label label4;
    private ButtonEdit buttonEdit1;
    private FolderBrowserDialog folderBrowserDialog1;
    private DefaultLookAndFeel defaultLookAndFeel1;
    private RadioGroup radioGroup1;
    private SimpleButton simpleButton2;
    private SimpleButton simpleButton3;
    private PictureEdit pictureEdit1;
    private SimpleButton simpleButton1;

    /// <summary>
    /// Disposes the designer container, which owns the look-and-feel component, before the base
    /// form cleans up.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }

        base.Dispose(disposing);
    }

    /// <summary>
    /// Creates and places the controls inside the base form's ContentPanel between suspend and
    /// resume layout calls. It wires buttonEdit1 to OnBrowseClick, simpleButton1 to OnRestoreClick,
    /// simpleButton3 to OnApplyClick and simpleButton2 to OnCloseClick, and adds the three radio
    /// items that RefreshTexts indexes.
    /// </summary>
    private void InitializeComponent()
    {
        components = new Container();
        label1 = new Label();
        label3 = new Label();
        label5 = new Label();
        label2 = new Label();
        label4 = new Label();
        buttonEdit1 = new ButtonEdit();
        folderBrowserDialog1 = new FolderBrowserDialog();
        defaultLookAndFeel1 = new DefaultLookAndFeel(components);
        radioGroup1 = new RadioGroup();
        simpleButton1 = new SimpleButton();
        pictureEdit1 = new PictureEdit();
        simpleButton3 = new SimpleButton();
        simpleButton2 = new SimpleButton();
        ContentPanel.SuspendLayout();
        ((ISupportInitialize)buttonEdit1.Properties).BeginInit();
        ((ISupportInitialize)radioGroup1.Properties).BeginInit();
        ((ISupportInitialize)pictureEdit1.Properties).BeginInit();
        SuspendLayout();

        ContentPanel.Controls.Add(simpleButton2);
        ContentPanel.Controls.Add(simpleButton3);
        ContentPanel.Controls.Add(pictureEdit1);
        ContentPanel.Controls.Add(simpleButton1);
        ContentPanel.Controls.Add(radioGroup1);
        ContentPanel.Controls.Add(buttonEdit1);
        ContentPanel.Controls.Add(label4);
        ContentPanel.Controls.Add(label2);
        ContentPanel.Controls.Add(label5);
        ContentPanel.Controls.Add(label3);
        ContentPanel.Controls.Add(label1);
        ContentPanel.Size = new Size(518, 280);

        label1.AutoSize = true;
        label1.Location = new Point(125, 41);
        label1.Name = StringLookup.Resolve("", 2);
        label1.Size = new Size(0, 13);
        label1.TabIndex = 0;

        label3.AutoSize = true;
        label3.Location = new Point(125, 67);
        label3.Name = StringLookup.Resolve("", 0);
        label3.Size = new Size(0, 13);
        label3.TabIndex = 1;

        label5.AutoSize = true;
        label5.Location = new Point(27, 41);
        label5.Name = StringLookup.Resolve("", 4);
        label5.Size = new Size(73, 13);
        label5.TabIndex = 2;
        label5.Text = StringLookup.Resolve("", 6);

        label2.AutoSize = true;
        label2.Location = new Point(27, 67);
        label2.Name = StringLookup.Resolve("", 2);
        label2.Size = new Size(92, 13);
        label2.TabIndex = 3;
        label2.Text = StringLookup.Resolve("", 4);

        label4.AutoSize = true;
        label4.Location = new Point(27, 102);
        label4.Name = StringLookup.Resolve("", 1);
        label4.Size = new Size(121, 13);
        label4.TabIndex = 4;
        label4.Text = StringLookup.Resolve("", 5);

        buttonEdit1.Location = new Point(154, 99);
        buttonEdit1.Name = StringLookup.Resolve("", 1);
        buttonEdit1.Properties.Appearance.ForeColor = Color.Green;
        buttonEdit1.Properties.Appearance.Options.UseForeColor = true;
        buttonEdit1.Properties.Buttons.AddRange(new EditorButton[] { new EditorButton() });
        buttonEdit1.Size = new Size(352, 20);
        buttonEdit1.TabIndex = 6;
        buttonEdit1.Click += new EventHandler(OnBrowseClick);

        defaultLookAndFeel1.LookAndFeel.SkinName = StringLookup.Resolve("", 6);

        radioGroup1.EditValue = StringLookup.Resolve("", 4);
        radioGroup1.Location = new Point(154, 125);
        radioGroup1.Name = StringLookup.Resolve("", 8);
        radioGroup1.Properties.Appearance.ForeColor = Color.Navy;
        radioGroup1.Properties.Appearance.Options.UseForeColor = true;
        radioGroup1.Properties.Items.AddRange(new RadioGroupItem[]
        {
            new RadioGroupItem(StringLookup.Resolve("", 6), StringLookup.Resolve("", 5)),
            new RadioGroupItem(StringLookup.Resolve("", 0), StringLookup.Resolve("", 5)),
            new RadioGroupItem(StringLookup.Resolve("", 1), StringLookup.Resolve("", 3))
        });
        radioGroup1.Size = new Size(352, 96);
        radioGroup1.TabIndex = 7;

        simpleButton1.Location = new Point(154, 239);
        simpleButton1.Name = StringLookup.Resolve("", 0);
        simpleButton1.Size = new Size(112, 28);
        simpleButton1.TabIndex = 8;
        simpleButton1.Text = StringLookup.Resolve("", 6);
        simpleButton1.Click += new EventHandler(OnRestoreClick);

        pictureEdit1.Location = new Point(30, 125);
        pictureEdit1.Name = StringLookup.Resolve("", 2);
        pictureEdit1.Size = new Size(108, 96);
        pictureEdit1.TabIndex = 9;

        simpleButton3.Location = new Point(276, 239);
        simpleButton3.Name = StringLookup.Resolve("", 4);
        simpleButton3.Size = new Size(112, 28);
        simpleButton3.TabIndex = 10;
        simpleButton3.Text = StringLookup.Resolve("", 8);
        simpleButton3.Click += new EventHandler(OnApplyClick);

        simpleButton2.Location = new Point(394, 239);
        simpleButton2.Name = StringLookup.Resolve("", 0);
        simpleButton2.Size = new Size(112, 28);
        simpleButton2.TabIndex = 11;
        simpleButton2.Text = StringLookup.Resolve("", 2);
        simpleButton2.Click += new EventHandler(OnCloseClick);

        AutoScaleDimensions = new SizeF(6f, 13f);
        AutoScaleMode = AutoScaleMode.Font;
        ClientSize = new Size(518, 280);
        Name = StringLookup.Resolve("", 5);
        Text = StringLookup.Resolve("", 0);
        ContentPanel.ResumeLayout(false);
        ContentPanel.PerformLayout();
        ((ISupportInitialize)buttonEdit1.Properties).EndInit();
        ((ISupportInitialize)radioGroup1.Properties).EndInit();
        ((ISupportInitialize)pictureEdit1.Properties).EndInit();
        ResumeLayout(false);
    }

    #endregion
}
