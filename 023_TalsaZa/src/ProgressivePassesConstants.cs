/*
 * Progressive pass settings: zero is ONCE, and the two negative values name special modes.
 */
namespace TalsaZa {
    public enum ProgressivePassesConstants : int {
        PROGRESSIVEPASSES_WHEN_MEANINGFUL = -1,
        PROGRESSIVEPASSES_ALWAYS = -2,
        PROGRESSIVEPASSES_ONCE = 0,
    }
}
