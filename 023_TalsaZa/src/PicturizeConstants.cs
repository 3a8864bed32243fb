/*
 * Picturize options are the powers of two 1, 2 and 4, so they can be combined with bitwise OR.
 */
namespace TalsaZa {
    public enum PicturizeConstants : int {
        PICTURIZE_LOADALL = 1,
        PICTURIZE_RESIZE = 2,
        PICTURIZE_RESAMPLE = 4,
    }
}
