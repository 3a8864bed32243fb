/*
 * Region marking shapes 0 to 4; zero means no marking.
 */
namespace TalsaZa {
    public enum RgnMarkingModeConstants : int {
        RGNMARK_NONE = 0,
        RGNMARK_RECT = 1,
        RGNMARK_ROUNDRECT = 2,
        RGNMARK_ELLIPSE = 3,
        RGNMARK_FREEHAND = 4,
    }
}
