/*
 * Ready states 0 to 4 in order, from uninitialized to complete.
 */
namespace TalsaZa {
    public enum ReadyStateConstants : int {
        READYSTATE_UNINITIALIZED = 0,
        READYSTATE_LOADING = 1,
        READYSTATE_LOADED = 2,
        READYSTATE_INTERACTIVE = 3,
        READYSTATE_COMPLETE = 4,
    }
}
