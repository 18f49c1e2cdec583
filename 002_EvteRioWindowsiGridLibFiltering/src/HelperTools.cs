/*
 * Loads bitmaps embedded in the executing assembly. InitResSizePrefix picks a size prefix from the
 * DPI ratio, and it must run before the DPI-aware loaders, which add that prefix and a folder part
 * to the file name. Each loader then goes through LoadBitmap and GetResStream, which return the
 * first manifest resource whose name ends with the built name, and LoadBitmap throws when no
 * resource matches.
 */
using System;
using System.Drawing;
using System.IO;
using System.Reflection;

namespace EvteRio.Windows.iGridLib.Filtering
{
  internal static class HelperTools
  {
    #region Resource loading

    /// <summary>
    /// When GetResStream finds nothing, this throws a NullReferenceException with the resource name
    /// in its message; it never returns null.
    /// </summary>
    private static Bitmap LoadBitmap(string name)
    {
      using (Stream stream = GetResStream(name))
        if (stream != null)
          return new Bitmap(stream);
        else
          throw new NullReferenceException(string.Format("Resouce file \"{0}\" not found", name));
    }

    #endregion

    /// <summary>
    /// Stays null until InitResSizePrefix runs, and C# concatenation treats a null string as empty,
    /// so before then the loaders look up the unprefixed names.
    /// </summary>
    private static string SizePrefix = null;

    public static void InitResSizePrefix(float deviceDpiRatio)
    {
      // Example: a ratio of 1.25 or 1.5 gives no prefix, 1.75 gives "16_", 2.5 gives "20_", and
      // 3.0 or more gives "24_".
      if (deviceDpiRatio < 1.6f)
        SizePrefix = string.Empty;
      else if (deviceDpiRatio < 2f)
        SizePrefix = "16_";
      else if (deviceDpiRatio < 3f)
        SizePrefix = "20_";
      else
        SizePrefix = "24_";
    }

    private static Stream GetResStream(string name)
    {
      Assembly assembly = Assembly.GetExecutingAssembly();
      Stream resStream = null;
      // Matching ignores case, and the first hit in manifest order wins. Because a dot is put in
      // front of the name, "Remove.png" cannot match a resource that merely ends in "XRemove.png".
      foreach (string curResName in assembly.GetManifestResourceNames())
        if (curResName.EndsWith("." + name, System.StringComparison.OrdinalIgnoreCase)) // Resource name canonized with "." separators
          return assembly.GetManifestResourceStream(curResName);
      return resStream;
    }

    public static Bitmap LoadBitmapDpiMainToolStrip(string name)
    {
      return LoadBitmap(SizePrefix + "Toolbox.iGAutoFilterManager-MainToolStrip." + name);
    }

    public static Bitmap LoadBitmapDpiCustomFilterGrid(string name)
    {
      return LoadBitmap(SizePrefix + "Toolbox.iGAutoFilterManager-CustomFilterGrid." + name);
    }

    public static Bitmap LoadBitmapDpiCustomFilterOperator(string name)
    {
      return LoadBitmap(SizePrefix + "Toolbox.iGAutoFilterManager-CustomFilterOperator." + name);
    }

    public static Bitmap LoadBitmapResource(string name)
    {
      return LoadBitmap("Resources." + name);
    }
  }
}
