/*
 * PCD resolutions rise in order from BASE_OVER_64 (0) up to 16BASE (5).
 */
namespace TalsaZa {
    public enum PCDResConstants : int {
        PCDRES_BASE_OVER_64 = 0,
        PCDRES_BASE_OVER_16 = 1,
        PCDRES_BASE_OVER_4 = 2,
        PCDRES_BASE = 3,
        PCDRES_4BASE = 4,
        PCDRES_16BASE = 5,
    }
}
