/*
 * Chooses halftoning for printing (0) or for viewing (1).
 */
namespace TalsaZa {
    public enum HalftoneConstants : int {
        HALFTONE_PRINT = 0,
        HALFTONE_VIEW = 1,
    }
}
