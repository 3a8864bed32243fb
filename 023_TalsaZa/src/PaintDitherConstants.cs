/*
 * Picks ordered (0) or diffusion (1) dithering for painting.
 */
namespace TalsaZa {
    public enum PaintDitherConstants : int {
        PAINTDITHER_ORDERED = 0,
        PAINTDITHER_DIFFUSION = 1,
    }
}
