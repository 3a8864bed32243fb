/*
 * Numbers eight support features with consecutive values 0 to 7; these are not bit flags, since 1
 * | 2 gives 3.
 */
namespace TalsaZa {
    public enum SupportLockConstants : int {
        L_SUPPORT_EXPRESS = 0,
        L_SUPPORT_GIFLZW = 1,
        L_SUPPORT_TIFLZW = 2,
        L_SUPPORT_FPXEXTENSIONS = 3,
        L_SUPPORT_OCR = 4,
        L_SUPPORT_VIDEO = 5,
        L_SUPPORT_MEDICAL = 6,
        L_SUPPORT_JBIG = 7,
    }
}
