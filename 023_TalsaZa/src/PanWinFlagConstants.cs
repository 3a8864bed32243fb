/*
 * Pan window events, numbered 0 to 3: created, updated, destroyed and moved.
 */
namespace TalsaZa {
    public enum PanWinFlagConstants : int {
        PANWIN_CREATED = 0,
        PANWIN_UPDATED = 1,
        PANWIN_DESTROYED = 2,
        PANWIN_MOVED = 3,
    }
}
