/*
 * Maps one of three branding choices to product text, factory data bytes, images, colours and
 * button settings for a Windows Forms interface. Assigning SetSkin stores the choice and
 * immediately runs SetSkinIcons, which copies that choice's resources and colours into private
 * fields that the get-only appearance properties return. ProductName, CompanyName and FactoryData
 * are instead switched on the stored choice at every read, so they never depend on SetSkinIcons
 * having run. BackColor is the one appearance value with a public setter, and any value written to
 * it lasts only until SetSkin is next assigned.
 */
namespace Skins
{
    /// <summary>
    /// Each instance keeps its own choice and field values; no member is static, so two instances
    /// can hold different skins at once.
    /// </summary>
    public class Skin
    {
        /// <summary>
        /// Enum names do not always match resource names. Valvitix uses the welnodex resources and
        /// the Welnodex company name.
        /// </summary>
        public enum Skins
        {
            Evdenia,
            Valvitix,
            ZaldatoTraffic
        }

        /// <summary>
        /// The single record of the selection; every switch in the class reads it, directly or
        /// through SetSkin.
        /// </summary>
        private Skins _current_skin;

        public Skin()
        {
            // Only the backing field is set here; SetSkinIcons is not called. Until SetSkin is
            // assigned once, Logo, icons, images and all colours stay null or Color.Empty
            // (transparent), even though ProductName and CompanyName already report Evdenia.
            _current_skin = Skins.Evdenia;
        }

        /// <summary>
        /// A property, not a method: the setter reruns SetSkinIcons on every assignment, even when
        /// the value is unchanged, so assigning the same skin again restores a BackColor the caller
        /// had overridden.
        /// </summary>
        public Skins SetSkin
        {
            get
            {
                return _current_skin;
            }
            set
            {
                _current_skin = value;
                SetSkinIcons(value);
            }
        }

        /// <summary>
        /// Computed from the current choice on each read rather than stored, so it follows the
        /// latest SetSkin assignment at once.
        /// </summary>
        public string ProductName
        {
            get
            {
                switch (SetSkin)
                {
                    case Skins.Evdenia:
                        return "SMSB-M21T-3G";
                    case Skins.Valvitix:
                        return "telltask 1C1";
                    case Skins.ZaldatoTraffic:
                        return "ZaldatoSwitch";
                    default:
                        return "SMSB-M21T-3G";
                }
            }
        }
        public string CompanyName
        {
            get
            {
                switch (SetSkin)
                {
                    case Skins.Evdenia:
                        return "EVDENIA";
                    case Skins.Valvitix:
                        return "Welnodex";
                    case Skins.ZaldatoTraffic:
                        return "ZaldatoTraffic";
                    default:
                        return "EVDENIA";
                }
            }
        }
        /// <summary>
        /// Like the two text properties, this picks the resource on every read; no field caches it,
        /// unlike the images below.
        /// </summary>
        public byte[] FactoryData
        {
            get
            {
                switch (SetSkin)
                {
                    case Skins.Evdenia:
                        return My.Resources.Resources.factory_evdenia;
                    case Skins.Valvitix:
                        return My.Resources.Resources.factory_welnodex;
                    case Skins.ZaldatoTraffic:
                        return My.Resources.Resources.factory_zaldato;
                    default:
                        return My.Resources.Resources.factory_evdenia;
                }
            }
        }
        private System.Drawing.Image _Logo;
        /// <summary>
        /// Filled only by SetSkinIcons. Evdenia uses the same resource for Logo and VerticalLogo,
        /// while ZaldatoTraffic takes its Logo from the plain logo resource and its VerticalLogo
        /// from the welnodex one.
        /// </summary>
        public System.Drawing.Image Logo
        {
            get
            {
                return _Logo;
            }
        }
        private System.Drawing.Image _VerticalLogo;
        public System.Drawing.Image VerticalLogo
        {
            get
            {
                return _VerticalLogo;
            }
        }
        private System.Drawing.Color _BackColor;
        /// <summary>
        /// SetSkinIcons writes this through the property rather than the field, so a value a caller
        /// sets here is replaced on the next SetSkin assignment. For example, setting White and
        /// then assigning Valvitix yields (255,250,251).
        /// </summary>
        public System.Drawing.Color BackColor
        {
            get
            {
                return _BackColor;
            }
            set
            {
                _BackColor = value;
            }
        }
        private System.Drawing.Color _MainColor;
        /// <summary>
        /// Feeds other values: in each case the flat-button mouse-down and checked colours copy it,
        /// and for Evdenia the title colour does too, so all three become (242,146,33).
        /// </summary>
        public System.Drawing.Color MainColor
        {
            get
            {
                return _MainColor;
            }
        }
        private System.Drawing.Color _ButtonBackColor;
        public System.Drawing.Color ButtonBackColor
        {
            get
            {
                return _ButtonBackColor;
            }
        }
        private System.Drawing.Color _MouseOverBackColor;
        public System.Drawing.Color MouseOverBackColor
        {
            get
            {
                return _MouseOverBackColor;
            }
        }

        private System.Drawing.Image _imageEye;
        /// <summary>
        /// All three cases assign the same eye_40_valvitix resource, so this image does not change
        /// between skins.
        /// </summary>
        public System.Drawing.Image imageEye
        {
            get
            {
                return _imageEye;
            }
        }

        //FLAT BUTTONS
        private System.Windows.Forms.FlatStyle _FlatButtonStyle;
        /// <summary>
        /// Every case sets Flat with border size 0, so these two values are the same for all skins
        /// once one is set.
        /// </summary>
        public System.Windows.Forms.FlatStyle FlatButtonStyle
        {
            get
            {
                return _FlatButtonStyle;
            }
        }

        private int _FlatButtonBorderSize;
        public int FlatButtonBorderSize
        {
            get
            {
                return _FlatButtonBorderSize;
            }
        }

        private System.Drawing.Color _FlatButtonBorderColor;
        public System.Drawing.Color FlatButtonBorderColor
        {
            get
            {
                return _FlatButtonBorderColor;
            }
        }

        private System.Drawing.Color _FlatButtonMouseDownBackColor;
        public System.Drawing.Color FlatButtonMouseDownBackColor
        {
            get
            {
                return _FlatButtonMouseDownBackColor;
            }
        }

        private System.Drawing.Color _FlatButtonCheckedBackColor;
        public System.Drawing.Color FlatButtonCheckedBackColor
        {
            get
            {
                return _FlatButtonCheckedBackColor;
            }
        }

        private System.Drawing.Color _FlatButtonMouseOverBackColor;
        public System.Drawing.Color FlatButtonMouseOverBackColor
        {
            get
            {
                return _FlatButtonMouseOverBackColor;
            }
        }

        private System.Drawing.Icon _LogoIco;
        /// <summary>
        /// An Icon, loaded for each skin from a resource separate from the one used for the Logo
        /// image.
        /// </summary>
        public System.Drawing.Icon LogoIco
        {
            get
            {
                return _LogoIco;
            }
        }

        //title
        private System.Drawing.Color _TitleForecolor;
        /// <summary>
        /// Evdenia derives this from MainColor; Valvitix and ZaldatoTraffic set their own fixed
        /// colours, (0,98,167) and (230,46,41).
        /// </summary>
        public System.Drawing.Color TitleForecolor
        {
            get
            {
                return _TitleForecolor;
            }
        }

        /// <summary>
        /// Set the skin globals - icons etc
        /// </summary>
        private void SetSkinIcons(Skins skintype)
        {
            // An enum value outside the three cases matches nothing and changes nothing, so every
            // image and colour keeps the previous skin's values. The name, company and
            // factory-data getters fall back to Evdenia instead, so the two can disagree.
            switch (skintype)
            {
                case Skins.Evdenia:
                    // Order matters: _MainColor and _MouseOverBackColor must be written before the
                    // lines that read MainColor and _MouseOverBackColor, or those copies would
                    // take the previous skin's colours, or Color.Empty on the first call.
                    BackColor = System.Drawing.Color.FromArgb(250, 250, 250);
                    _MainColor = System.Drawing.Color.FromArgb(242, 146, 33);
                    _VerticalLogo  = My.Resources.Resources.evdenia_logo;
                    _Logo = My.Resources.Resources.evdenia_logo;
                    _ButtonBackColor = System.Drawing.Color.FromArgb(225, 225, 225);
                    _MouseOverBackColor = System.Drawing.Color.FromArgb(165,127,89);
                    _imageEye = My.Resources.Resources.eye_40_valvitix;
                    _FlatButtonStyle = System.Windows.Forms.FlatStyle.Flat;
                    _FlatButtonBorderSize = 0;
                    _FlatButtonBorderColor = System.Drawing.Color.FromArgb(173,173,173);
                    _FlatButtonMouseDownBackColor = MainColor;
                    _FlatButtonCheckedBackColor = MainColor;
                    // Copies the colour from the line above. For example, Evdenia's mouse-over on
                    // flat buttons becomes (165,127,89), the same as MouseOverBackColor.
                    _FlatButtonMouseOverBackColor = _MouseOverBackColor;
                    _TitleForecolor = MainColor;
                    _LogoIco = My.Resources.Resources.evdenia_logo1;
                    break;
                // This case never sets _FlatButtonBorderColor, so it keeps whatever the earlier
                // skin left there, or Color.Empty if no skin set it. The same holds for
                // ZaldatoTraffic.
                case Skins.Valvitix:
                    // Here the mouse-over copy reads the MouseOverBackColor property instead of
                    // the field; both return the value just stored a few lines earlier, so the
                    // result is (157,123,134).
                    BackColor = System.Drawing.Color.FromArgb(255, 250, 251);
                    _MainColor = System.Drawing.Color.FromArgb(131, 31, 65);
                    _VerticalLogo = My.Resources.Resources.welnodex_logo;
                    _ButtonBackColor = System.Drawing.Color.FromArgb(96, 100, 104);
                    _MouseOverBackColor = System.Drawing.Color.FromArgb(157, 123, 134);
                    _imageEye = My.Resources.Resources.eye_40_valvitix;
                    _Logo = My.Resources.Resources.welnodex_logo;
                    _FlatButtonStyle = System.Windows.Forms.FlatStyle.Flat;
                    _FlatButtonBorderSize = 0;
                    _FlatButtonMouseDownBackColor = MainColor;
                    _FlatButtonCheckedBackColor = MainColor;
                    _FlatButtonMouseOverBackColor = MouseOverBackColor;
                    _TitleForecolor = System.Drawing.Color.FromArgb(0, 98, 167);
                    _LogoIco = My.Resources.Resources.welnodex_logo1;
                    break;
                // Shares ButtonBackColor (96,100,104) and VerticalLogo with Valvitix but has its
                // own logo, icon and greens; its flat-button mouse-down colour ends up (32,166,75)
                // because _MainColor is set first.
                case Skins.ZaldatoTraffic:
                    BackColor = System.Drawing.Color.FromArgb(241, 255, 245);
                    _MainColor = System.Drawing.Color.FromArgb(32, 166, 75);
                    _VerticalLogo = My.Resources.Resources.welnodex_logo;
                    _ButtonBackColor = System.Drawing.Color.FromArgb(96, 100, 104);
                    _MouseOverBackColor = System.Drawing.Color.FromArgb(89, 165, 114);
                    _imageEye = My.Resources.Resources.eye_40_valvitix;
                    _Logo = My.Resources.Resources.logo;
                    _FlatButtonStyle = System.Windows.Forms.FlatStyle.Flat;
                    _FlatButtonBorderSize = 0;
                    _FlatButtonMouseDownBackColor = MainColor;
                    _FlatButtonCheckedBackColor = MainColor;
                    _FlatButtonMouseOverBackColor = MouseOverBackColor;
                    _TitleForecolor = System.Drawing.Color.FromArgb(230,46,41);
                    _LogoIco = My.Resources.Resources.zaldato_logo;
                    break;
            }
        }
    }
}
