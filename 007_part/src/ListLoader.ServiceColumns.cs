/*
 * Fills two columns of a ListView row for one Windows service, and can then overwrite one column
 * with a value read from the registry. FillServiceColumns compares the service's DisplayName
 * against a chain of strings from StringLookup.Resolve, each picked by an index. The first string
 * that is equal chooses a fixed pair of looked-up strings, which are appended as subitems. A name
 * that matches none of them falls through to a registry read, keyed by the service's ServiceName.
 * When Palette.ShowExtendedInfo is set, subitem 5 is then replaced with a second registry value.
 * Any exception ends the method silently and keeps whatever subitems were added before it.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Resources;
using System.Runtime.CompilerServices;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System.Management;
using System.ServiceProcess;
using System.Windows.Forms;

public partial class ListLoader
{
	/// <summary>
	/// Appends exactly two subitems to item when it completes, so callers that read columns by
	/// position depend on it running once per row. Calling it twice on the same item appends four.
	/// A null item or service raises NullReferenceException inside the try before any Add runs; the
	/// catch swallows it and the row gets no new columns. Nothing is returned, and no failure is
	/// reported to the caller.
	/// </summary>
	private void FillServiceColumns(ListViewItem item, ServiceController service)
	{
        // Every step sits in one try, including the ServiceController property reads. A service
        // that has been removed or cannot be queried therefore ends only this row's work and does
        // not propagate to the caller. ServiceController.DisplayName throws
        // InvalidOperationException when the named service does not exist on the machine.
        try
        {
            // Each test uses C# string ==, which is ordinal and case-sensitive. A display name
            // that differs from the looked-up text only in letter case does not match, and the
            // next test runs. DisplayName is read again for every test instead of being stored
            // once. The chain runs top to bottom and stops at the first equal string, so branch
            // order decides which pair of columns a name receives.
            if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                // Worked trace: a DisplayName equal to the index-5 string gets Resolve("", 1) as
                // its first new column and Resolve("", 2) as its second. Every branch in this
                // chain holds exactly two Add calls in the same shape, so the row gains the same
                // number of columns whichever branch is taken.
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                // Both columns receive the same index-2 string here. A pair may repeat an index,
                // and one index can appear in many different pairs, so the column text alone does
                // not show which branch ran.
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                // Worked trace: a DisplayName equal to Resolve("", 0), and to neither the index-5
                // nor the index-7 string tested above, gets Resolve("", 5) and then Resolve("", 6)
                // as its two columns.
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                // Worked trace: a name equal to the index-2 string, and to none tested above it,
                // gets the index-1 string first and the index-0 string second. The order of the
                // two Add calls is the left-to-right order of the columns.
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                // Worked trace: a name equal to the index-8 string that did not match any earlier
                // test gets Resolve("", 3) and then Resolve("", 0).
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                // The first column here uses the same index, 6, as the test that selected the
                // branch. The text added in a branch can be the very string the display name was
                // compared with.
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                // Worked trace: a name equal to the index-3 string, and to none above, gets the
                // index-6 string and then the index-7 string. Indices used anywhere in this chain
                // run only from 0 to 8, and the first argument to Resolve is always the empty
                // string.
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                // On every matched branch, the column values depend only on which test matched.
                // The service's status, start type and other ServiceController properties play no
                // part, and ServiceName is used only on the fallback path and in the extended
                // step.
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                // Equality is exact, with no trimming or normalising. A DisplayName with leading
                // or trailing spaces, or with a different Unicode form of the same letters,
                // matches none of these tests and reaches the registry fallback.
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                // If DisplayName were null, == against any non-null string would be false on every
                // test. Such a name would pass through to the else branch instead of throwing
                // during the comparisons.
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                // A name that matches nothing evaluates every test in turn, each with a fresh
                // DisplayName read and a Resolve call, before the registry work starts. The cost
                // per row grows with the length of this chain, which adds up when the caller fills
                // many rows.
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                // Like several other branches, this one places the same string in both columns.
                // Code that tells rows apart by comparing their two columns cannot rely on the
                // columns differing.
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                // If Resolve throws between the two Add calls of a branch, the catch ends the
                // method with only the first column of the pair added. The row is then one column
                // short, and the extended step never runs.
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                // A new recognised name must be added as a test before the final else. It also has
                // to come before any earlier test that already matches the same string, because
                // only the first equal test in the chain runs.
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 5));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 0));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 8))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 7));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                // Each branch must keep both Add calls. Removing or adding one would shift every
                // later column of the row and make the fixed index 5 in the extended step point at
                // a different subitem.
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 8));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 5))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 0))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 2));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 3))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 7))
            {
                item.SubItems.Add(StringLookup.Resolve("", 1));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 6));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                item.SubItems.Add(StringLookup.Resolve("", 6));
                item.SubItems.Add(StringLookup.Resolve("", 3));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 6))
            {
                // SubItems.Add returns the new ListViewSubItem, but the result is not kept. No
                // tag, font or colour is set, so these columns carry text only and hold no link
                // back to the service.
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 7));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 2))
            {
                item.SubItems.Add(StringLookup.Resolve("", 4));
                item.SubItems.Add(StringLookup.Resolve("", 5));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 8));
                item.SubItems.Add(StringLookup.Resolve("", 4));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 1))
            {
                item.SubItems.Add(StringLookup.Resolve("", 3));
                item.SubItems.Add(StringLookup.Resolve("", 2));
            }
            else if (service.DisplayName == StringLookup.Resolve("", 4))
            {
                // This is the last recognised-name test. A display name that fails it, and every
                // test before it, goes to the registry-based fallback below.
                item.SubItems.Add(StringLookup.Resolve("", 0));
                item.SubItems.Add(StringLookup.Resolve("", 1));
            }
			else
			{
				// The full key path is the index-2 string with ServiceName appended, so it is the
				// short service name, not the display name, that selects the key. The value named
				// by the index-8 string is read from that key, with the index-2 string as the
				// default. Registry.GetValue returns that default when the key exists but the
				// value does not, and returns null when the key is missing. It throws
				// ArgumentException when the path does not start with a valid root key name, and
				// the catch below swallows that exception.
				item.SubItems.Add(Conversions.ToString(Registry.GetValue(StringLookup.Resolve("", 2) + service.ServiceName, StringLookup.Resolve("", 8), StringLookup.Resolve("", 2))));
				// The second column is the same index-2 string that serves as the lookup default
				// above. When the registry value is missing, both columns show identical text.
				item.SubItems.Add(StringLookup.Resolve("", 2));
			}
            // The flag is read on every call, so changing it affects only rows filled afterwards.
            // Rows already filled keep the text they were given. This step runs after the matched
            // and the fallback branches alike.
            if (Palette.ShowExtendedInfo)
            {
                // This overwrites an existing subitem instead of appending, so the row's column
                // count does not change. Index 5 counts the item's own text as subitem 0, so it
                // names the sixth entry. If the row has fewer than six, the indexer throws
                // ArgumentOutOfRangeException, and the catch leaves the two appended columns
                // untouched. The key is the index-7 string plus ServiceName, the value name is the
                // index-1 string, and the default is the index-8 string.
                item.SubItems[5].Text = Conversions.ToString(Registry.GetValue(StringLookup.Resolve("", 7) + service.ServiceName, StringLookup.Resolve("", 1), StringLookup.Resolve("", 8)));
            }
		}
		catch (Exception ex)
		{
			// SetProjectError records the exception in the Visual Basic Err object, and
			// ClearProjectError resets it at once. The failure is discarded with no message, log
			// or rethrow, so the caller cannot tell a partial fill from a complete one.
			ProjectData.SetProjectError(ex);
			ProjectData.ClearProjectError();
		}
	}
}
