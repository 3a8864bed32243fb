/*
 * Underlay modes: tile (0) or stretch (1), both plain values.
 */
namespace TalsaZa {
    public enum UnderlayConstants : int {
        UNDERLAY_TILE = 0,
        UNDERLAY_STRETCH = 1,
    }
}
