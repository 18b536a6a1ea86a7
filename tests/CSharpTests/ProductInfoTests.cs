/*
 * Tests the ProductInfo dialog. One test puts a version value in the current user's registry, then
 * checks the labels and that OK closes the dialog. The other puts executable scripts named after
 * the two link targets first on PATH, then checks that clicking each link runs its target.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

namespace CSharpTests
{
    public class ProductInfoTests
    {
        /// <summary>
        /// The dialog reads its version from this key, and CreateSubKey makes the key if it does
        /// not exist.
        /// </summary>
        private const string Key = @"SOFTWARE\RENBENIA Sports Software Inc.\RENBENIA Volleyball DVD";

        [Fact]
        public void ShowsVersionCopyrightAndLicenceStateAndOkCloses()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(Key))
            {
                // The old value is kept so the finally block can put it back, or delete the value
                // if there was none.
                object saved = key.GetValue("Current Version");
                key.SetValue("Current Version", "9.8.7");
                try
                {
                    var dialog = new ProductInfo.ProductInfo();
                    dialog.Show();

                    Assert.Equal("9.8.7", dialog.Controls["lblVersion"].Text);
                    Assert.Equal("Copyright \u00a9 2004 - Present RENBENIA Sports Software Inc. All rights reserved.", dialog.Controls["lblCopy"].Text);
                    // No licence data is set up, so the dialog is expected to show this fallback
                    // text.
                    Assert.Equal("Unable to read License Information.", dialog.Controls["lblExpire"].Text);

                    ((Button)dialog.Controls["btnOK"]).PerformClick();
                    // OK both closes and disposes the dialog.
                    Assert.True(dialog.IsDisposed);
                }
                finally
                {
                    if (saved == null) key.DeleteValue("Current Version");
                    else key.SetValue("Current Version", saved);
                }
            }
        }

        [Fact]
        public void TheLinksOpenTheWebSiteAndAMailToSupport()
        {
            using (var programs = new TempFolder())
            {
                // Under Mono, Process.Start of these names looks them up as programs on PATH.
                foreach (string name in new[] { "www.vendor.example", "mailto:support@vendor.example" })
                {
                    string program = Path.Combine(programs.Path, name);
                    // Each script creates a file with its own path plus ".opened", which leaves a
                    // mark the test can find after the run.
                    File.WriteAllText(program, "#!/bin/sh\ntouch \"$0.opened\"\n");
                    // The test waits for chmod so that each script is executable before any link
                    // is clicked.
                    Process.Start("chmod", "+x \"" + program + "\"").WaitForExit();
                }
                string path = Environment.GetEnvironmentVariable("PATH");
                // The folder is put first on PATH so these scripts are found before any other
                // program with the same name.
                Environment.SetEnvironmentVariable("PATH", programs.Path + ":" + path);
                try
                {
                    var dialog = new ProductInfo.ProductInfo();
                    dialog.Show();
                    // OnLinkClicked is protected, so it is invoked through reflection with each
                    // label's first link, as a real click would do.
                    MethodInfo onLinkClicked = typeof(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance | BindingFlags.NonPublic);
                    foreach (string link in new[] { "LinkLabel1", "LinkLabel2" })
                    {
                        var label = (LinkLabel)dialog.Controls[link];
                        onLinkClicked.Invoke(label, new object[] { new LinkLabelLinkClickedEventArgs(label.Links[0]) });
                    }
                    dialog.Close();
                }
                finally
                {
                    // PATH is restored even if a click throws.
                    Environment.SetEnvironmentVariable("PATH", path);
                }
                // The scripts run in their own processes, so the test waits up to 50 × 100 ms = 5
                // s for both marker files.
                for (int wait = 0; wait < 50 && Directory.GetFiles(programs.Path, "*.opened").Length < 2; wait++) Thread.Sleep(100);
                Assert.True(File.Exists(Path.Combine(programs.Path, "www.vendor.example.opened")));
                Assert.True(File.Exists(Path.Combine(programs.Path, "mailto:support@vendor.example.opened")));
            }
        }
    }
}
