namespace ERP.Login.Properties {
    using System.Drawing;
    
    
    /// <summary>
    /// The sign-in window's art, under the names it uses. The art is missing: every image is a
    /// blank placeholder, and the icon is blank.ico.
    /// </summary>
    internal class Resources {
        
        private static Bitmap Blank() {
            return new Bitmap(1, 1);
        }
        
        internal static Icon erp_e_exe {
            get { return new Icon(typeof(Resources).Assembly.GetManifestResourceStream("ERP.Login.Properties.blank.ico")); }
        }
        
        internal static Bitmap Close { get { return Blank(); } }
        internal static Bitmap Close_Bright { get { return Blank(); } }
        internal static Bitmap ExtendInfo_Hide { get { return Blank(); } }
        internal static Bitmap ExtendInfo_Hide_Bright { get { return Blank(); } }
        internal static Bitmap ExtendInfo_Show { get { return Blank(); } }
        internal static Bitmap ExtendInfo_Show_Bright { get { return Blank(); } }
        internal static Bitmap GoLogin { get { return Blank(); } }
        internal static Bitmap GoLogin_Bright { get { return Blank(); } }
        internal static Bitmap GoLogin_Selected { get { return Blank(); } }
        internal static Bitmap Login { get { return Blank(); } }
        internal static Bitmap LoginSaas { get { return Blank(); } }
    }
}
