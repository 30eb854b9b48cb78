/*
 * Holds a title, a description and a tag of any type; each instance gets its own random Id.
 */
using System;

public sealed class Packet
{
    public string Title;
    public string Description;
    public object Tag;
    public Guid Id = Guid.NewGuid();
    public Packet(string title, string description, object tag)
    {
        Title = title;
        Description = description;
        Tag = tag;
    }
}
