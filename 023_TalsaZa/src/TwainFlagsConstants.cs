/*
 * TWAIN option bits, each a distinct power of two, so they can be combined with OR.
 */
namespace TalsaZa {
    public enum TwainFlagsConstants : int {
        TWAIN_SHOWUI = 1,
        TWAIN_SHOWSTATUS = 2,
        TWAIN_NATIVEXFER = 4,
        TWAIN_KEEPOPEN = 8,
        TWAIN_CACHE_SOURCE = 128,
    }
}
