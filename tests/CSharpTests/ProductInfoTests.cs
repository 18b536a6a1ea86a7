using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

namespace CSharpTests
{
    public class ProductInfoTests
    {
        private const string Key = @"SOFTWARE\RENBENIA Sports Software Inc.\STEVA Hockey DVD";

        [Fact]
        public void ShowsVersionCopyrightAndLicenceStateAndOkCloses()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(Key))
            {
                object saved = key.GetValue("Current Version");
                key.SetValue("Current Version", "9.8.7");
                try
                {
                    var dialog = new ProductInfo.ProductInfo();
                    dialog.Show();

                    Assert.Equal("9.8.7", dialog.Controls["lblVersion"].Text);
                    Assert.Equal("Copyright \u00a9 2004 - Present RENBENIA Sports Software Inc. All rights reserved.", dialog.Controls["lblCopy"].Text);
                    Assert.Equal("Unable to read License Information.", dialog.Controls["lblExpire"].Text);

                    ((Button)dialog.Controls["btnOK"]).PerformClick();
                    Assert.True(dialog.IsDisposed);
                }
                finally
                {
                    if (saved == null) key.DeleteValue("Current Version");
                    else key.SetValue("Current Version", saved);
                }
            }
        }
    }
}
