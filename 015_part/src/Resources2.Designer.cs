[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
internal sealed class Resources2 {
    
    private static global::System.Resources.ResourceManager resourceMan;
    
    private static global::System.Globalization.CultureInfo resourceCulture;
    
    internal Resources2() {
    }
    
    internal static global::System.Resources.ResourceManager GetResourceManager() {
        if ((resourceMan == null)) {
            global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Application_Optimizer.Resources", typeof(Resources2).Assembly);
            resourceMan = temp;
        }
        return resourceMan;
    }
    
    internal static global::System.Globalization.CultureInfo GetCulture() {
        return resourceCulture;
    }

    internal static void SetCulture(global::System.Globalization.CultureInfo value) {
        resourceCulture = value;
    }

    internal static System.Drawing.Icon GetIcon01() {
        object obj = GetResourceManager().GetObject("activate_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon02() {
        object obj = GetResourceManager().GetObject("admin_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon03() {
        object obj = GetResourceManager().GetObject("button_big", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon04() {
        object obj = GetResourceManager().GetObject("button_gaming", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon05() {
        object obj = GetResourceManager().GetObject("button_small", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon06() {
        object obj = GetResourceManager().GetObject("button_smaller", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon07() {
        object obj = GetResourceManager().GetObject("instagram_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon08() {
        object obj = GetResourceManager().GetObject("instagram_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon09() {
        object obj = GetResourceManager().GetObject("ram_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon10() {
        object obj = GetResourceManager().GetObject("startup_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon11() {
        object obj = GetResourceManager().GetObject("system_optimizer_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon12() {
        object obj = GetResourceManager().GetObject("telegram_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon13() {
        object obj = GetResourceManager().GetObject("telegram_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetIcon14() {
        object obj = GetResourceManager().GetObject("twitter_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon15() {
        object obj = GetResourceManager().GetObject("twitter_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon16() {
        object obj = GetResourceManager().GetObject("youtube_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetIcon17() {
        object obj = GetResourceManager().GetObject("youtube_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Bitmap GetBitmap() {
        object obj = GetResourceManager().GetObject("ralteren_paint", resourceCulture);
        return ((System.Drawing.Bitmap)(obj));
    }
}
