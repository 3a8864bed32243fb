/*
 * Seven region combine modes numbered 0 to 6, used as plain values rather than bits.
 */
namespace TalsaZa {
    public enum RgnCombineModeConstants : int {
        L_RGN_AND = 0,
        L_RGN_SET = 1,
        L_RGN_ANDNOTBITMAP = 2,
        L_RGN_ANDNOTRGN = 3,
        L_RGN_OR = 4,
        L_RGN_XOR = 5,
        L_RGN_SETNOT = 6,
    }
}
