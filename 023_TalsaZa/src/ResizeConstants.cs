/*
 * Resize modes; value 3 names the favor-black-or-resample combination of 1 and 2.
 */
namespace TalsaZa {
    public enum ResizeConstants : int {
        RESIZE_NORMAL = 0,
        RESIZE_RESAMPLE = 1,
        RESIZE_FAVORBLACK = 2,
        RESIZE_FAVORBLACK_OR_RESAMPLE = 3,
    }
}
