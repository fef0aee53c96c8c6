/*
 * Holds a name paired with a byte array value, which can be read back, replaced through SetValue,
 * and cloned.
 */
using System;
using System.Windows.Forms;
namespace nsoftware.core {
internal class NamedValue:ICloneable
{
   private string name="";
   private byte[] value =new byte[0];

   public NamedValue(string name,byte[] value)
   {
      this.name=name;
      this.value=value;
   }
   public string GetName()
   {
      return name;
   }

   public byte[] GetValue()
   {
      return value;
   }

   public void SetValue(byte[] data)
   {
      value=iph81bf.g(data);
   }
   public object Clone()
   {
      // The copy is shallow, so the clone shares this instance's byte array.
      return MemberwiseClone();
   }
}
}
