using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib.Filtering
{
  /// <summary>
  /// Designer support for the complex properties (colors, UI strings): a property is serialized when one of
  /// its values differs from its DefaultValue; Reset restores every DefaultValue
  /// </summary>
  internal static class iGSerializeManager
  {
    public static bool ShouldSerialize(object obj)
    {
      foreach (PropertyDescriptor prop in TypeDescriptor.GetProperties(obj))
        if (prop.SerializationVisibility == DesignerSerializationVisibility.Content)
        {
          if (ShouldSerialize(prop.GetValue(obj)))
            return true;
        }
        else
          if (prop.SerializationVisibility == DesignerSerializationVisibility.Visible && prop.ShouldSerializeValue(obj))
            return true;
      return false;
    }

    public static void Reset(object obj)
    {
      foreach (PropertyDescriptor prop in TypeDescriptor.GetProperties(obj))
        if (prop.SerializationVisibility == DesignerSerializationVisibility.Content)
          Reset(prop.GetValue(obj));
        else
          if (prop.CanResetValue(obj))
            prop.ResetValue(obj);
    }
  }

  internal static class PropertyDefaults
  {
    public static readonly Font cFilterBoxFont = Control.DefaultFont;
  }
}
