/*
 * Numbers gradient styles in five families: line, angle, rectangle, ellipse and con. Each family
 * starts at a multiple of 1000, so the thousands digit tells the family. Each family has a _CLASS
 * name equal to its first member and a _MAX name equal to its last, which gives callers a closed
 * range to test.
 */
namespace TalsaZa {
    public enum GradientStyleEnum : int {
        /// <summary>
        /// _CLASS and _MAX share their values with real members, so a value such as 1000 has two
        /// names, and Enum.ToString may print either one.
        /// </summary>
        EFX_GRADIENT_LINE_CLASS = 1000,
        EFX_GRADIENT_LINE_L_TO_R = 1000,
        EFX_GRADIENT_LINE_R_TO_L = 1001,
        EFX_GRADIENT_LINE_T_TO_B = 1002,
        EFX_GRADIENT_LINE_B_TO_T = 1003,
        EFX_GRADIENT_LINE_LT_TO_RB = 1004,
        EFX_GRADIENT_LINE_LB_TO_RT = 1005,
        EFX_GRADIENT_LINE_RT_TO_LB = 1006,
        EFX_GRADIENT_LINE_RB_TO_LT = 1007,
        /// <summary>
        /// The LINE2 members sit inside the line range, so a test of 1000 &lt;= v &lt;=
        /// EFX_GRADIENT_LINE_MAX accepts 1009 as a line style.
        /// </summary>
        EFX_GRADIENT_LINE2_L_AND_R_TO_C = 1008,
        EFX_GRADIENT_LINE2_C_TO_L_AND_R = 1009,
        EFX_GRADIENT_LINE2_T_AND_B_TO_C = 1010,
        EFX_GRADIENT_LINE2_C_TO_T_AND_B = 1011,
        EFX_GRADIENT_LINE2_LT_AND_RB_TO_C = 1012,
        EFX_GRADIENT_LINE2_C_TO_LT_AND_RB = 1013,
        EFX_GRADIENT_LINE2_RT_AND_LB_TO_C = 1014,
        EFX_GRADIENT_LINE2_C_TO_RT_AND_LB = 1015,
        EFX_GRADIENT_LINE_MAX = 1015,
        EFX_GRADIENT_ANGLE_CLASS = 2000,
        EFX_GRADIENT_ANGLE_TO_LT = 2000,
        EFX_GRADIENT_ANGLE_TO_LB = 2001,
        EFX_GRADIENT_ANGLE_TO_RT = 2002,
        EFX_GRADIENT_ANGLE_TO_RB = 2003,
        EFX_GRADIENT_ANGLE_FROM_LT = 2004,
        EFX_GRADIENT_ANGLE_FROM_LB = 2005,
        EFX_GRADIENT_ANGLE_FROM_RT = 2006,
        EFX_GRADIENT_ANGLE_FROM_RB = 2007,
        EFX_GRADIENT_ANGLE_MAX = 2007,
        EFX_GRADIENT_RECTANGLE_CLASS = 3000,
        EFX_GRADIENT_RECTANGLE_TO_C = 3000,
        EFX_GRADIENT_RECTANGLE_FROM_C = 3001,
        EFX_GRADIENT_RECTANGLE_MAX = 3001,
        EFX_GRADIENT_ELLIPSE_CLASS = 4000,
        EFX_GRADIENT_ELLIPSE_TO_C = 4000,
        EFX_GRADIENT_ELLIPSE_FROM_C = 4001,
        EFX_GRADIENT_ELLIPSE_MAX = 4001,
        EFX_GRADIENT_CON_CLASS = 5000,
        EFX_GRADIENT_CON_FROM_L = 5000,
        EFX_GRADIENT_CON_FROM_R = 5001,
        EFX_GRADIENT_CON_FROM_T = 5002,
        EFX_GRADIENT_CON_FROM_B = 5003,
        EFX_GRADIENT_CON_FROM_LT = 5004,
        EFX_GRADIENT_CON_FROM_LB = 5005,
        EFX_GRADIENT_CON_FROM_RT = 5006,
        EFX_GRADIENT_CON_FROM_RB = 5007,
        EFX_GRADIENT_CON_MAX = 5007,
    }
}
