/*
 * Checks that assigning a value to SetSkin fills a Skin with brand texts, three colours, two logo
 * images and factory data. The second test also checks that reassigning SetSkin on the same object
 * overwrites the earlier skin's values.
 */
using System.Drawing;
using Xunit;

namespace Skins.Tests
{
    public class SkinTests
    {
        /// <summary>
        /// Each row gives the skin, the expected product and company names, then RGB triples for
        /// the main, back and title colours, in that order.
        /// </summary>
        [Theory]
        [InlineData(Skin.Skins.Evdenia, "SMSB-M21T-3G", "EVDENIA", 242, 146, 33, 250, 250, 250, 242, 146, 33)]
        [InlineData(Skin.Skins.Valvitix, "telltask 1C1", "Welnodex", 131, 31, 65, 255, 250, 251, 0, 98, 167)]
        [InlineData(Skin.Skins.ZaldatoTraffic, "ZaldatoSwitch", "ZaldatoTraffic", 32, 166, 75, 241, 255, 245, 230, 46, 41)]
        public void EachSkinBringsItsBrand(Skin.Skins brand, string product, string company,
            int mr, int mg, int mb, int br, int bg, int bb, int tr, int tg, int tb)
        {
            var skin = new Skin { SetSkin = brand };
            Assert.Equal(product, skin.ProductName);
            Assert.Equal(company, skin.CompanyName);
            Assert.Equal(Color.FromArgb(mr, mg, mb), skin.MainColor);
            Assert.Equal(Color.FromArgb(br, bg, bb), skin.BackColor);
            Assert.Equal(Color.FromArgb(tr, tg, tb), skin.TitleForecolor);
            Assert.NotNull(skin.Logo);
            Assert.NotNull(skin.LogoIco);
            // The factory data must have a length of exactly 32768 for every skin.
            Assert.Equal(32768, skin.FactoryData.Length);
        }

        [Fact]
        public void EvdeniaFlatButtonsFollowItsMainColour()
        {
            // Starting from a different skin checks that reassigning SetSkin replaces the button
            // colours rather than leaving the first skin's values behind.
            var skin = new Skin { SetSkin = Skin.Skins.Valvitix };
            skin.SetSkin = Skin.Skins.Evdenia;
            Assert.Equal(skin.MainColor, skin.FlatButtonMouseDownBackColor);
            Assert.Equal(skin.MainColor, skin.FlatButtonCheckedBackColor);
            Assert.Equal(skin.MainColor, skin.TitleForecolor);
        }
    }
}
