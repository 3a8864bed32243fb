/*
 * Numbers eight fill patterns 0 to 7. EFX_PATTERN_MAX aliases the last one,
 * EFX_PATTERN_DIAG_CROSS, so the range 0..MAX covers them all.
 */
namespace TalsaZa {
    public enum PatternStyleEnum : int {
        EFX_PATTERN_SOLID = 0,
        EFX_PATTERN_TRANSPARENT = 1,
        EFX_PATTERN_HORZ_LINE = 2,
        EFX_PATTERN_VERT_LINE = 3,
        EFX_PATTERN_DOWNWARD_DIAG = 4,
        EFX_PATTERN_UPWARD_DIAG = 5,
        EFX_PATTERN_CROSS = 6,
        EFX_PATTERN_DIAG_CROSS = 7,
        EFX_PATTERN_MAX = 7,
    }
}
