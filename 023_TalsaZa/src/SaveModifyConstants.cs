/*
 * Save modes 0 to 3: overwrite, append, replace or insert.
 */
namespace TalsaZa {
    public enum SaveModifyConstants : int {
        SAVE_OVERWRITE = 0,
        SAVE_APPEND = 1,
        SAVE_REPLACE = 2,
        SAVE_INSERT = 3,
    }
}
