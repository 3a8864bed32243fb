/*
 * Lists 33 spatial filters as contiguous values 0 to 32, grouped by kind.
 */
namespace TalsaZa {
    public enum SpatialFilterConstants : int {
        /// <summary>
        /// Emboss (0–7) and gradient (8–15) list the eight compass directions in the same order, so
        /// a direction index is the value minus its group base; FLT_GRADIENT_SE is 11 - 8 = 3,
        /// matching FLT_EMBOSS_SE.
        /// </summary>
        FLT_EMBOSS_N = 0,
        FLT_EMBOSS_NE = 1,
        FLT_EMBOSS_E = 2,
        FLT_EMBOSS_SE = 3,
        FLT_EMBOSS_S = 4,
        FLT_EMBOSS_SW = 5,
        FLT_EMBOSS_W = 6,
        FLT_EMBOSS_NW = 7,
        FLT_GRADIENT_N = 8,
        FLT_GRADIENT_NE = 9,
        FLT_GRADIENT_E = 10,
        FLT_GRADIENT_SE = 11,
        FLT_GRADIENT_S = 12,
        FLT_GRADIENT_SW = 13,
        FLT_GRADIENT_W = 14,
        FLT_GRADIENT_NW = 15,
        FLT_LAPLACE_1 = 16,
        FLT_LAPLACE_2 = 17,
        FLT_LAPLACE_3 = 18,
        FLT_LAPLACE_DIAG = 19,
        FLT_LAPLACE_HORZ = 20,
        FLT_LAPLACE_VERT = 21,
        FLT_SOBEL_HORZ = 22,
        FLT_SOBEL_VERT = 23,
        FLT_PREWITT_HORZ = 24,
        FLT_PREWITT_VERT = 25,
        FLT_SHIFTDIFF_DIAG = 26,
        FLT_SHIFTDIFF_HORZ = 27,
        FLT_SHIFTDIFF_VERT = 28,
        FLT_LINESEG_HORZ = 29,
        FLT_LINESEG_VERT = 30,
        FLT_LINESEG_LTOR = 31,
        FLT_LINESEG_RTOL = 32,
    }
}
