/*
 * Polygon fill rules for regions: winding (0) or alternate (1).
 */
namespace TalsaZa {
    public enum RgnPolygonFillModeConstants : int {
        L_POLY_WINDING = 0,
        L_POLY_ALTERNATE = 1,
    }
}
