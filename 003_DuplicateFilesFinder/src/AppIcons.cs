using System.Resources;
using System.Globalization;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.Windows.Forms;
using System.Drawing;

[GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), DebuggerNonUserCode()]
internal sealed class AppIcons
{
    static ResourceManager resourceMan;
    static CultureInfo resourceCulture;

    internal AppIcons()
    {
    }

    internal static ResourceManager GetResourceManager()
    {
        if (object.ReferenceEquals(resourceMan, null))
        {
            ResourceManager temp = new ResourceManager(StringDecoder.ResolveString(-1624134089), typeof(AppIcons).Assembly);
            resourceMan = temp;
        }
        return resourceMan;
    }

    internal static CultureInfo GetCulture()
    {
        return resourceCulture;
    }

    internal static void SetCulture(CultureInfo value)
    {
        resourceCulture = value;
    }

    internal static Icon GetIcon01()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624134137), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon02()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133129), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon03()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133151), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon04()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133167), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon05()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133196), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon06()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133211), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon07()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133232), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon08()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133253), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon09()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133270), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon10()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133283), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon11()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133301), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon12()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133324), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon13()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133341), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon14()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133359), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon15()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133376), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon16()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133391), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon17()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133414), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Icon GetIcon18()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133434), resourceCulture);
        return ((Icon)(obj));
    }

    internal static Bitmap GetBitmap()
    {
        object obj = GetResourceManager().GetObject(StringDecoder.ResolveString(-1624133449), resourceCulture);
        return ((Bitmap)(obj));
    }
}
