/*
 * Load-info flags, each a distinct power of two, so TOPLEFT | ORDERRGB gives 3.
 */
namespace TalsaZa {
    public enum LoadInfoFlagConstants : int {
        LOADINFO_TOPLEFT = 1,
        LOADINFO_ORDERRGB = 2,
        LOADINFO_WHITEONBLACK = 4,
        LOADINFO_LSB = 8,
        LOADINFO_TOPLEFT90 = 16,
        LOADINFO_TOPLEFT270 = 32,
        LOADINFO_REVERSE = 64,
    }
}
