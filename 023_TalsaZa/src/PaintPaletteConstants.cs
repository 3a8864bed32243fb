/*
 * Palette modes 0 to 3 for painting, either automatic or fixed, in two variants each.
 */
namespace TalsaZa {
    public enum PaintPaletteConstants : int {
        PAINTPALETTE_AUTO = 0,
        PAINTPALETTE_FIXED = 1,
        PAINTPALETTE_AUTONETSCAPE = 2,
        PAINTPALETTE_FIXEDNETSCAPE = 3,
    }
}
