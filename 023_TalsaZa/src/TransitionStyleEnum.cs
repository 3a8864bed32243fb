/*
 * Transition styles 0 to 2; EFX_TRANSITION_MAX aliases the last one, EFX_TRANSITION_PATTERN.
 */
namespace TalsaZa {
    public enum TransitionStyleEnum : int {
        EFX_TRANSITION_NONE = 0,
        EFX_TRANSITION_GRADIENT = 1,
        EFX_TRANSITION_PATTERN = 2,
        EFX_TRANSITION_MAX = 2,
    }
}
