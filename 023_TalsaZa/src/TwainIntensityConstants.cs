/*
 * Holds one TWAIN intensity constant, TWAIN_DEFAULT_INTENSITY, set to 2000.
 */
namespace TalsaZa {
    public enum TwainIntensityConstants : int {
        TWAIN_DEFAULT_INTENSITY = 2000,
    }
}
