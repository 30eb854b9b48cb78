/*
 * Wraps one string for .NET serialization, storing it under the same key in GetObjectData and the
 * deserializing constructor, which must stay identical. Duplicate builds a new wrapper holding the
 * same text.
 */
using System;
using System.Runtime.Serialization;

[Serializable]
public sealed class SerializableText : ISerializable
{
  public string Text;

  public SerializableText(string text)
  {
    this.Text = text;
  }

  public SerializableText(SerializationInfo info, StreamingContext context)
  {
    this.Text = info.GetString("_");
  }

  public void GetObjectData(SerializationInfo info, StreamingContext context)
  {
    info.AddValue("_", this.Text, typeof (string));
  }

  public SerializableText Duplicate()
  {
    return new SerializableText(this.Text.Clone().ToString());
  }
}
