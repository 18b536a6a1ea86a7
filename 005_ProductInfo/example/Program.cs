using System.Windows.Forms;

// Shows the Product Info dialog.
internal static class Program
{
    private static void Main()
    {
        Application.Run(new ProductInfo.ProductInfo());
    }
}
