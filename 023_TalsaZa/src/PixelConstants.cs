/*
 * Holds a single pixel constant, COLORREF_GRAY16, with the value 33554432.
 */
namespace TalsaZa {
    public enum PixelConstants : int {
        COLORREF_GRAY16 = 33554432,
    }
}
