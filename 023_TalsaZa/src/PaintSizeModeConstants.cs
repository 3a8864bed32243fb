/*
 * Painting size modes, numbered 0 to 4 from normal through zoom.
 */
namespace TalsaZa {
    public enum PaintSizeModeConstants : int {
        PAINTSIZEMODE_NORMAL = 0,
        PAINTSIZEMODE_STRETCH = 1,
        PAINTSIZEMODE_FITSIDES = 2,
        PAINTSIZEMODE_FIT = 3,
        PAINTSIZEMODE_ZOOM = 4,
    }
}
