/*
 * TWAIN pixel types 0 to 3, with -1 reserved for TWAIN_PIX_DEFAULT.
 */
namespace TalsaZa {
    public enum TwainPixelTypeConstants : int {
        TWAIN_PIX_DEFAULT = -1,
        TWAIN_PIX_HALF = 0,
        TWAIN_PIX_GRAY = 1,
        TWAIN_PIX_RGB = 2,
        TWAIN_PIX_PALETTE = 3,
    }
}
