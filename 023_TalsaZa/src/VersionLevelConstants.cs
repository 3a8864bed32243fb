/*
 * VERSIONLEVEL_EXP, _PRO and _MEDICAL, numbered 0 to 2 in that order.
 */
namespace TalsaZa {
    public enum VersionLevelConstants : int {
        VERSIONLEVEL_EXP = 0,
        VERSIONLEVEL_PRO = 1,
        VERSIONLEVEL_MEDICAL = 2,
    }
}
