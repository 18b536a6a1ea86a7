/*
 * A ComboBox that lays a borderless TextBox over its own surface, turns on shell autocompletion
 * for that TextBox according to the ShellAutoComplete flags, and passes the typed text to the
 * subclass's ActivateSelectedItem when Return is released. When the window handle is created, the
 * control applies system styles and font, adds and sizes the overlay, and then reapplies the
 * stored autocomplete mode. Each resize sizes the overlay again. Initialized is raised by EndInit
 * of ISupportInitialize.
 */
namespace Cysaren.Shell
{
  using System;
  using System.ComponentModel;
  using System.Drawing;
  using System.Windows.Forms;

  /// <summary>
  /// This wrapper provides system provided autocompleting functionality
  /// like in the windows explorer adress bar.
  /// This implementation works with a semi transparent textbox which
  /// is placed over the internal edit control of the comboboxes.
  /// To toggle the autocompletion functionality the ShellAutoCompletionMode property can be used.
  /// </summary>
  public abstract class CustomEditComboBox : ComboBox, ISupportInitialize, ISupportInitializeNotification
  {
    /// <summary>
    /// Called with the overlay's current text whenever Return is released in it; each subclass
    /// decides what that text opens.
    /// </summary>
    internal abstract void ActivateSelectedItem(string path);

    /// <summary>
    /// Bit flags that combine, so FileSystem | Url turns on both sources, and Disabled (0) means
    /// neither bit is set.
    /// </summary>
    [Flags]
    public enum ShellAutoComplete
    {
      Disabled = 0,
      FileSystem = 0x1,
      Url = 0x2
    }

    private ShellAutoComplete enableAutoComplete = ShellAutoComplete.FileSystem | ShellAutoComplete.Url;

    [DefaultValue(ShellAutoComplete.FileSystem | ShellAutoComplete.Url)]
    [Description("This property controls the availability of the shells autocompletion mode, " +
    "if set to FileSystem, Url or both, the ComboBox provides a TextField the user can type to. " +
    "If disabled the default combobox behavior without editing functionality is used. " +
    "Both, FileSystem and Url can be specified at once and are enabled by default." +
    "ShellAutoComplete.Url needs to be used to also provide autocompletion for UNC-Paths.")]
    [Category("ShellBrowser")]
    protected ShellAutoComplete ShellAutoCompletionMode
    {
      get { return this.enableAutoComplete; }
      set
      {
        this.enableAutoComplete = value;
        // The overlay is hidden only when no flag is set; for example, Url alone keeps it visible
        // and passes false, true to SHAutoComplete.
        overlayTextBox.Visible = (this.enableAutoComplete != ShellAutoComplete.Disabled);
        FileOperations.NativeMethods.SHAutoComplete(overlayTextBox,
          (this.enableAutoComplete & ShellAutoComplete.FileSystem) != 0,
          (this.enableAutoComplete & ShellAutoComplete.Url) != 0);
      }
    }

    private readonly System.Windows.Forms.TextBox overlayTextBox = new System.Windows.Forms.TextBox();
    protected TextBox OverlayTextBox
    {
      get { return this.overlayTextBox; }
    }

    private bool useSystemStyles;

    [Description("Use this property to turn on or off the usage of the system specific design, i.e. enable Vista visual styles of the explorer components.")]
    [Category("ShellBrowser")]
    [DefaultValue(true)]
    public bool UseSystemStyles
    {
      get { return this.useSystemStyles; }
      set
      {
        this.useSystemStyles = value;
        // Setting this to true also forces UseSystemFont to true, while setting it to false leaves
        // the font setting as it was.
        if (this.useSystemStyles)
        {
          this.UseSystemFont = true;
        }
      }
    }

    private bool useSystemFont;

    [Description("Set this property to true if you want the component to utilize the default system font. It is also set to true if the UseSystemStyles property is set.")]
    [DefaultValue(true)]
    [Category("ShellBrowser")]
    public bool UseSystemFont
    {
      get { return this.useSystemFont; }
      set
      {
        this.useSystemFont = value;
        // Outside design mode the font is applied only in OnHandleCreated, so changing this at run
        // time after the handle exists does not change Font.
        if (this.DesignMode)
        {
          // only application defined font in design mode
          Font = this.useSystemFont ? SystemFonts.IconTitleFont : null;
        }
      }
    }

    protected CustomEditComboBox()
    {
      // Setting UseSystemStyles already sets UseSystemFont to true, so the next line repeats that
      // effect.
      this.UseSystemStyles = true;
      this.UseSystemFont = true;
    }

    protected override void OnHandleCreated(EventArgs e)
    {
      base.OnHandleCreated(e);

      if (UseSystemStyles)
      {
        this.EnableSystemStyles();
      }

      if (UseSystemFont)
      {
        Font = SystemFonts.IconTitleFont;
      }

      this.overlayTextBox.BorderStyle = BorderStyle.None;
      // The overlay is added as a child, so it draws above the combobox's own edit area.
      Controls.Add(this.overlayTextBox);
      AdjustTextBoxSize();
      // Assigning the stored value back runs the setter now that a handle exists, which applies
      // visibility and autocompletion.
      ShellAutoCompletionMode = this.enableAutoComplete;
    }

    protected void AdjustTextBoxSize()
    {
      int left = 23;
      int top = 4;

      // Left and top are fixed pixel offsets; for example, a width of 200 with a scrollbar width
      // of 17 and a Border3DSize height of 2 gives 200 - 23 - 17 - 4 = 156.
      this.overlayTextBox.Bounds = new Rectangle(left, top,
        this.Bounds.Width - left - SystemInformation.VerticalScrollBarWidth - 2 * SystemInformation.Border3DSize.Height,
        this.Bounds.Height - SystemInformation.Border3DSize.Width);

      // This runs on every resize, so the handler is removed before it is added again; otherwise
      // each resize would add another handler and one Return would activate several times.
      this.overlayTextBox.KeyUp -= this.OnKeyUp;
      this.overlayTextBox.KeyUp += this.OnKeyUp;
    }

    protected override void OnResize(System.EventArgs e)
    {
      base.OnResize(e);

      this.AdjustTextBoxSize();
    }

    private void OnKeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
    {
      if (e.KeyCode != Keys.Return)
        return;

      this.ActivateSelectedItem(this.overlayTextBox.Text);
    }

    public void EnableSystemStyles()
    {
      // Reading Handle here creates the window if it does not exist yet.
      ShellInterop2.ShellNativeMethods.IsWindowsXpOrLater(Handle, "explorer", null);
      UseSystemFont = true;
    }

    #region Initialization
    private EventHandler initialized;

    [Category("ShellBrowser")]
    [Description("This Event occurs when initialization of the component is completed.")]
    public new event EventHandler Initialized
    {
      add { this.initialized += value; }
      remove { this.initialized -= value; }
    }

    private bool initialize;

    [Description("This property is true if the component is completely initialized.")]
    [Category("ShellBrowser")]
    public bool IsInitialized
    {
      // The flag is true only between BeginInit and EndInit, so a component on which BeginInit is
      // never called reports itself as initialized.
      get { return !this.initialize; }
    }

    void ISupportInitialize.BeginInit()
    {
      this.initialize = true;
    }

    void ISupportInitialize.EndInit()
    {
      // The flag is cleared before the event fires, so handlers already see IsInitialized as true.
      this.initialize = false;
      if (this.initialized != null)
      {
        this.initialized(this, new EventArgs());
      }
    }

    #endregion
  }
}
