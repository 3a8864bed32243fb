/*
 * Grayscale kinds; ORDEREDREVERSE and ORDEREDINVERSE share 2 and cannot be told apart.
 */
namespace TalsaZa {
    public enum IsGrayscaleConstants : int {
        GRAY_NO = 0,
        GRAY_ORDEREDNORMAL = 1,
        GRAY_ORDEREDREVERSE = 2,
        GRAY_ORDEREDINVERSE = 2,
        GRAY_NOTORDERED = 3,
    }
}
