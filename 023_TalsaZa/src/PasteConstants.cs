/*
 * Holds one paste constant, PASTE_ISREADY, whose value 16384 is a single bit.
 */
namespace TalsaZa {
    public enum PasteConstants : int {
        PASTE_ISREADY = 16384,
    }
}
