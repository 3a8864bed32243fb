/*
 * Region frame types: none, static or animated, numbered 0 to 2.
 */
namespace TalsaZa {
    public enum RgnFrameTypeConstants : int {
        RGNFRAME_NONE = 0,
        RGNFRAME_STATIC = 1,
        RGNFRAME_ANIMATED = 2,
    }
}
