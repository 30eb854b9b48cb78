[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
internal sealed class Resources {
    
    private static global::System.Resources.ResourceManager resourceMan;
    
    private static global::System.Globalization.CultureInfo resourceCulture;
    
    internal Resources() {
    }
    
    internal static global::System.Resources.ResourceManager GetResourceManager() {
        if ((resourceMan == null)) {
            global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Application_Optimizer.Resources", typeof(Resources).Assembly);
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

    internal static System.Drawing.Icon GetActivateButton() {
        object obj = GetResourceManager().GetObject("activate_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetAdminButton() {
        object obj = GetResourceManager().GetObject("admin_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetButtonBig() {
        object obj = GetResourceManager().GetObject("button_big", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetButtonGaming() {
        object obj = GetResourceManager().GetObject("button_gaming", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetButtonSmall() {
        object obj = GetResourceManager().GetObject("button_small", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetButtonSmaller() {
        object obj = GetResourceManager().GetObject("button_smaller", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetInstagramIcon() {
        object obj = GetResourceManager().GetObject("instagram_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetInstagramIcon1() {
        object obj = GetResourceManager().GetObject("instagram_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetRamButton() {
        object obj = GetResourceManager().GetObject("ram_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetStartupButton() {
        object obj = GetResourceManager().GetObject("startup_button", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetSystemOptimizerIcon() {
        object obj = GetResourceManager().GetObject("system_optimizer_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetTelegramIcon() {
        object obj = GetResourceManager().GetObject("telegram_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetTelegramIcon1() {
        object obj = GetResourceManager().GetObject("telegram_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }
    
    internal static System.Drawing.Icon GetTwitterIcon() {
        object obj = GetResourceManager().GetObject("twitter_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetTwitterIcon1() {
        object obj = GetResourceManager().GetObject("twitter_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetYoutubeIcon() {
        object obj = GetResourceManager().GetObject("youtube_icon", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Icon GetYoutubeIcon1() {
        object obj = GetResourceManager().GetObject("youtube_icon1", resourceCulture);
        return ((System.Drawing.Icon)(obj));
    }

    internal static System.Drawing.Bitmap GetBitmap() {
        object obj = GetResourceManager().GetObject("ralteren_paint", resourceCulture);
        return ((System.Drawing.Bitmap)(obj));
    }
}
