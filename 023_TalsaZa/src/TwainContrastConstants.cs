/*
 * Holds one TWAIN contrast constant, TWAIN_DEFAULT_CONTRAST, set to 2000.
 */
namespace TalsaZa {
    public enum TwainContrastConstants : int {
        TWAIN_DEFAULT_CONTRAST = 2000,
    }
}
