using System;
using System.Text;
using System.Text.RegularExpressions;

namespace Cysaren.Shell
{
  /// <summary>Helpers shared by the shell controls.</summary>
  public static class ShellBrowser
  {
    /// <summary>True on Windows XP (5.1) or later; false on every other system.</summary>
    public static bool IsXpOrLater
    {
      get
      {
        OperatingSystem os = Environment.OSVersion;
        return os.Platform == PlatformID.Win32NT && os.Version >= new Version(5, 1);
      }
    }

    /// <summary>Turns a wildcard filter such as "*.txt;*.png" into a case-insensitive regular expression.</summary>
    public static Regex Filter2Regex(string p_Filter)
    {
      return Filter2Regex(p_Filter, RegexOptions.IgnoreCase);
    }

    /// <summary>Turns a wildcard filter into a regular expression; null or empty filters give null, which matches everything.</summary>
    public static Regex Filter2Regex(string p_Filter, RegexOptions p_Options)
    {
      if(string.IsNullOrEmpty(p_Filter)) return null;
      var pattern = new StringBuilder();
      foreach(string part in p_Filter.Split(';'))
      {
        if(part.Trim().Length == 0) continue;
        if(pattern.Length > 0) pattern.Append('|');
        pattern.Append('^').Append(Regex.Escape(part.Trim()).Replace(@"\*", ".*").Replace(@"\?", ".")).Append('$');
      }
      return new Regex(pattern.ToString(), p_Options);
    }
  }
}
