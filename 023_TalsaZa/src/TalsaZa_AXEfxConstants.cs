/*
 * Declares integer code sets for paint transition effects, shapes, inner and outer band styles,
 * text alignment, text styles, emboss directions, two single-member TWAIN settings and error
 * results, all as plain enums with no behaviour. Effect and shape codes are grouped into families
 * placed at multiples of 1000. In each family the _CLASS member equals its lowest value and the
 * _MAX member equals its highest, so a code belongs to a family exactly when CLASS <= code <= MAX.
 * Many members share a value with another member, so Enum.ToString and Enum.GetName may return
 * either name for such a value; compare numbers, not names.
 */
namespace TalsaZa
{

    /// <summary>
    /// Each family's bounds are inclusive: DRIP runs from 10000 to 10003, so (int)e &gt;=
    /// (int)EFX_EFFECT_DRIP_CLASS &amp;&amp; (int)e &lt;= (int)EFX_EFFECT_DRIP_MAX accepts exactly
    /// its four named members. A new member must stay inside its family's thousand and move that
    /// family's _MAX to it, or range checks built on _MAX will reject it.
    /// </summary>
    public enum EfxPaintEffectConstants
    {
        /// <summary>
        /// EFX_EFFECT_NONE_CLASS and EFX_EFFECT_NONE are both 1000, and EFX_EFFECT_NONE_MAX is the
        /// same value as EFX_EFFECT_NO_PICTURE, so this family holds two distinct codes.
        /// </summary>
        EFX_EFFECT_NONE_CLASS = 1000,
        EFX_EFFECT_NONE = 1000,
        EFX_EFFECT_NO_PICTURE = 1001,
        EFX_EFFECT_NONE_MAX = 1001,
        /// <summary>
        /// Only the bounds are named here, so a CLASS to MAX range check accepts all 555 integers
        /// from 2000 to 2554 even though no member names them.
        /// </summary>
        EFX_EFFECT_WIPE_CLASS = 2000,
        EFX_EFFECT_WIPE_MAX = 2554,
        /// <summary>
        /// The rectangle wipe class shares 3000 with EFX_EFFECT_WIPE_RECTANGLE_IN, and its six
        /// members fill 3000 to 3005 with no gaps.
        /// </summary>
        EFX_EFFECT_WIPE_RECTANGLE_CLASS = 3000,
        EFX_EFFECT_WIPE_RECTANGLE_IN = 3000,
        EFX_EFFECT_WIPE_RECTANGLE_OUT = 3001,
        EFX_EFFECT_WIPE_RECTANGLE_INTER_IN_THEN_IN = 3002,
        EFX_EFFECT_WIPE_RECTANGLE_INTER_OUT_THEN_OUT = 3003,
        EFX_EFFECT_WIPE_RECTANGLE_INTER_IN_THEN_OUT = 3004,
        EFX_EFFECT_WIPE_RECTANGLE_INTER_OUT_THEN_IN = 3005,
        EFX_EFFECT_WIPE_RECTANGLE_MAX = 3005,
        /// <summary>
        /// As with the plain wipe, only bounds are declared: 4000 through 4029 covers 30 integer
        /// codes.
        /// </summary>
        EFX_EFFECT_WIPE_CIRCLE_CLASS = 4000,
        EFX_EFFECT_WIPE_CIRCLE_MAX = 4029,
        /// <summary>
        /// Push, slide, roll and rotate name only their bounds, giving 264, 526, 264 and 260 codes
        /// respectively; for push, 5263 - 5000 + 1 = 264.
        /// </summary>
        EFX_EFFECT_PUSH_CLASS = 5000,
        EFX_EFFECT_PUSH_MAX = 5263,
        EFX_EFFECT_SLIDE_CLASS = 6000,
        EFX_EFFECT_SLIDE_MAX = 6525,
        EFX_EFFECT_ROLL_CLASS = 7000,
        EFX_EFFECT_ROLL_MAX = 7263,
        EFX_EFFECT_ROTATE_CLASS = 8000,
        EFX_EFFECT_ROTATE_MAX = 8259,
        /// <summary>
        /// Zoom holds just two codes, so EFX_EFFECT_ZOOM_MAX is the same value as
        /// EFX_EFFECT_ZOOM_FROM_C.
        /// </summary>
        EFX_EFFECT_ZOOM_CLASS = 9000,
        EFX_EFFECT_ZOOM_TO_C = 9000,
        EFX_EFFECT_ZOOM_FROM_C = 9001,
        EFX_EFFECT_ZOOM_MAX = 9001,
        EFX_EFFECT_DRIP_CLASS = 10000,
        EFX_EFFECT_DRIP_T_TO_B = 10000,
        EFX_EFFECT_DRIP_B_TO_T = 10001,
        EFX_EFFECT_DRIP_L_TO_R = 10002,
        EFX_EFFECT_DRIP_R_TO_L = 10003,
        EFX_EFFECT_DRIP_MAX = 10003,
        /// <summary>
        /// EFX_EFFECT_BLIND_MAX is 11006, the value of the BLIND2 member, so that member falls
        /// inside the blind range alongside the six plain blind codes.
        /// </summary>
        EFX_EFFECT_BLIND_CLASS = 11000,
        EFX_EFFECT_BLIND_T_TO_B = 11000,
        EFX_EFFECT_BLIND_L_TO_R = 11001,
        EFX_EFFECT_BLIND_GROWING_L_TO_R = 11002,
        EFX_EFFECT_BLIND_GROWING_R_TO_L = 11003,
        EFX_EFFECT_BLIND_GROWING_T_TO_B = 11004,
        EFX_EFFECT_BLIND_GROWING_B_TO_T = 11005,
        EFX_EFFECT_BLIND2_T_TO_B_AND_L_TO_R = 11006,
        EFX_EFFECT_BLIND_MAX = 11006,
        /// <summary>
        /// Random effects use ten consecutive codes, 12000 to 12009; the bars, lines and blocks
        /// variants all share this one family range.
        /// </summary>
        EFX_EFFECT_RANDOM_CLASS = 12000,
        EFX_EFFECT_RANDOM_BARS_R_TO_L = 12000,
        EFX_EFFECT_RANDOM_BARS_L_TO_R = 12001,
        EFX_EFFECT_RANDOM_BARS_B_TO_T = 12002,
        EFX_EFFECT_RANDOM_BARS_T_TO_B = 12003,
        EFX_EFFECT_RANDOM_LINES = 12004,
        EFX_EFFECT_RANDOM_BLOCKS = 12005,
        EFX_EFFECT_RANDOM_BLOCKS_R_TO_L = 12006,
        EFX_EFFECT_RANDOM_BLOCKS_L_TO_R = 12007,
        EFX_EFFECT_RANDOM_BLOCKS_B_TO_T = 12008,
        EFX_EFFECT_RANDOM_BLOCKS_T_TO_B = 12009,
        EFX_EFFECT_RANDOM_MAX = 12009,
        /// <summary>
        /// The first four codes repeat the same direction in both passes, and codes 13004 to 13007
        /// reverse direction on the second pass.
        /// </summary>
        EFX_EFFECT_CHECKERBOARD_CLASS = 13000,
        EFX_EFFECT_CHECKERBOARD_T_TO_B_THEN_T_TO_B = 13000,
        EFX_EFFECT_CHECKERBOARD_B_TO_T_THEN_B_TO_T = 13001,
        EFX_EFFECT_CHECKERBOARD_L_TO_R_THEN_L_TO_R = 13002,
        EFX_EFFECT_CHECKERBOARD_R_TO_L_THEN_R_TO_L = 13003,
        EFX_EFFECT_CHECKERBOARD_T_TO_B_THEN_B_TO_T = 13004,
        EFX_EFFECT_CHECKERBOARD_B_TO_T_THEN_T_TO_B = 13005,
        EFX_EFFECT_CHECKERBOARD_L_TO_R_THEN_R_TO_L = 13006,
        EFX_EFFECT_CHECKERBOARD_R_TO_L_THEN_L_TO_R = 13007,
        EFX_EFFECT_CHECKERBOARD_MAX = 13007,
        /// <summary>
        /// Blocks has eight codes; offsets 4 to 7 are the swirl variants, clockwise at 14004 and
        /// 14005 and counter-clockwise at 14006 and 14007.
        /// </summary>
        EFX_EFFECT_BLOCKS_CLASS = 14000,
        EFX_EFFECT_BLOCKS_T_TO_B = 14000,
        EFX_EFFECT_BLOCKS_B_TO_T = 14001,
        EFX_EFFECT_BLOCKS_L_TO_R = 14002,
        EFX_EFFECT_BLOCKS_R_TO_L = 14003,
        EFX_EFFECT_BLOCKS_SWIRL_CW_TO_C = 14004,
        EFX_EFFECT_BLOCKS_SWIRL_CW_FROM_C = 14005,
        EFX_EFFECT_BLOCKS_SWIRL_CCW_TO_C = 14006,
        EFX_EFFECT_BLOCKS_SWIRL_CCW_FROM_C = 14007,
        EFX_EFFECT_BLOCKS_MAX = 14007,
        /// <summary>
        /// Circle and ellipse effects name only their bounds, 36 codes each: 15000 to 15035 and
        /// 16000 to 16035.
        /// </summary>
        EFX_EFFECT_CIRCLE_CLASS = 15000,
        EFX_EFFECT_CIRCLE_MAX = 15035,
        EFX_EFFECT_ELLIPSE_CLASS = 16000,
        EFX_EFFECT_ELLIPSE_MAX = 16035,
    }

    /// <summary>
    /// Shape codes form their own numbering, so EFX_SHAPE_SQUARE and EFX_EFFECT_NONE are both 1000
    /// as integers; an int cast across the two enum types compiles but mixes unrelated meanings.
    /// </summary>
    public enum EfxShapeConstants
    {
        EFX_SHAPE_SQUARE_CLASS = 1000,
        EFX_SHAPE_SQUARE = 1000,
        EFX_SHAPE_SQUARE_ROUNDED = 1001,
        EFX_SHAPE_SQUARE_MAX = 1001,
        EFX_SHAPE_RECTANGLE_CLASS = 2000,
        EFX_SHAPE_RECTANGLE = 2000,
        EFX_SHAPE_RECTANGLE_ROUNDED = 2001,
        EFX_SHAPE_RECTANGLE_MAX = 2001,
        /// <summary>
        /// Parallelogram and trapezoid use the same suffix order at offsets 0 to 3, L, R, T, B, so
        /// code minus its _CLASS gives the same offset in both families.
        /// </summary>
        EFX_SHAPE_PARALLELOGRAM_CLASS = 3000,
        EFX_SHAPE_PARALLELOGRAM_L = 3000,
        EFX_SHAPE_PARALLELOGRAM_R = 3001,
        EFX_SHAPE_PARALLELOGRAM_T = 3002,
        EFX_SHAPE_PARALLELOGRAM_B = 3003,
        EFX_SHAPE_PARALLELOGRAM_MAX = 3003,
        EFX_SHAPE_TRAPEZOID_CLASS = 4000,
        EFX_SHAPE_TRAPEZOID_L = 4000,
        EFX_SHAPE_TRAPEZOID_R = 4001,
        EFX_SHAPE_TRAPEZOID_T = 4002,
        EFX_SHAPE_TRAPEZOID_B = 4003,
        EFX_SHAPE_TRAPEZOID_MAX = 4003,
        /// <summary>
        /// Triangles take twelve codes in three groups of four: equilateral at offsets 0 to 3,
        /// isosceles at 4 to 7 and right at 8 to 11.
        /// </summary>
        EFX_SHAPE_TRIANGLE_CLASS = 5000,
        EFX_SHAPE_TRIANGLE_EQUILATERAL_L = 5000,
        EFX_SHAPE_TRIANGLE_EQUILATERAL_R = 5001,
        EFX_SHAPE_TRIANGLE_EQUILATERAL_T = 5002,
        EFX_SHAPE_TRIANGLE_EQUILATERAL_B = 5003,
        EFX_SHAPE_TRIANGLE_ISOSCELES_L = 5004,
        EFX_SHAPE_TRIANGLE_ISOSCELES_R = 5005,
        EFX_SHAPE_TRIANGLE_ISOSCELES_T = 5006,
        EFX_SHAPE_TRIANGLE_ISOSCELES_B = 5007,
        EFX_SHAPE_TRIANGLE_RIGHT_LT = 5008,
        EFX_SHAPE_TRIANGLE_RIGHT_LB = 5009,
        EFX_SHAPE_TRIANGLE_RIGHT_RT = 5010,
        EFX_SHAPE_TRIANGLE_RIGHT_RB = 5011,
        EFX_SHAPE_TRIANGLE_MAX = 5011,
        /// <summary>
        /// The other-shapes family gathers six unrelated codes, 6000 to 6005, with EFX_SHAPE_REGION
        /// last and equal to EFX_SHAPE_OTHER_MAX.
        /// </summary>
        EFX_SHAPE_OTHER_CLASS = 6000,
        EFX_SHAPE_OCTAGON = 6000,
        EFX_SHAPE_DIAMOND = 6001,
        EFX_SHAPE_PENTAGON = 6002,
        EFX_SHAPE_HEXAGON = 6003,
        EFX_SHAPE_LINE = 6004,
        EFX_SHAPE_REGION = 6005,
        EFX_SHAPE_OTHER_MAX = 6005,
        /// <summary>
        /// Offset 0 is the whole circle, offsets 1 to 4 are the 90 variants, 5 to 8 the 180
        /// variants and 9 to 12 the 270 variants.
        /// </summary>
        EFX_SHAPE_CIRCLE_CLASS = 7000,
        EFX_SHAPE_CIRCLE = 7000,
        EFX_SHAPE_CIRCLE_90_LT = 7001,
        EFX_SHAPE_CIRCLE_90_LB = 7002,
        EFX_SHAPE_CIRCLE_90_RT = 7003,
        EFX_SHAPE_CIRCLE_90_RB = 7004,
        EFX_SHAPE_CIRCLE_180_L = 7005,
        EFX_SHAPE_CIRCLE_180_R = 7006,
        EFX_SHAPE_CIRCLE_180_T = 7007,
        EFX_SHAPE_CIRCLE_180_B = 7008,
        EFX_SHAPE_CIRCLE_270_LT = 7009,
        EFX_SHAPE_CIRCLE_270_LB = 7010,
        EFX_SHAPE_CIRCLE_270_RT = 7011,
        EFX_SHAPE_CIRCLE_270_RB = 7012,
        EFX_SHAPE_CIRCLE_MAX = 7012,
        /// <summary>
        /// Ellipse codes mirror the circle offsets exactly: EFX_SHAPE_ELLIPSE_180_T is 8000 + 7 and
        /// EFX_SHAPE_CIRCLE_180_T is 7000 + 7, so code minus _CLASS maps one family onto the other.
        /// </summary>
        EFX_SHAPE_ELLIPSE_CLASS = 8000,
        EFX_SHAPE_ELLIPSE = 8000,
        EFX_SHAPE_ELLIPSE_90_LT = 8001,
        EFX_SHAPE_ELLIPSE_90_LB = 8002,
        EFX_SHAPE_ELLIPSE_90_RT = 8003,
        EFX_SHAPE_ELLIPSE_90_RB = 8004,
        EFX_SHAPE_ELLIPSE_180_L = 8005,
        EFX_SHAPE_ELLIPSE_180_R = 8006,
        EFX_SHAPE_ELLIPSE_180_T = 8007,
        EFX_SHAPE_ELLIPSE_180_B = 8008,
        EFX_SHAPE_ELLIPSE_270_LT = 8009,
        EFX_SHAPE_ELLIPSE_270_LB = 8010,
        EFX_SHAPE_ELLIPSE_270_RT = 8011,
        EFX_SHAPE_ELLIPSE_270_RB = 8012,
        EFX_SHAPE_ELLIPSE_MAX = 8012,
        /// <summary>
        /// Stars use six codes, 9000 to 9005, ordered by the point count in their names rather than
        /// by that count's numeric value.
        /// </summary>
        EFX_SHAPE_STAR_CLASS = 9000,
        EFX_SHAPE_STAR4 = 9000,
        EFX_SHAPE_STAR5 = 9001,
        EFX_SHAPE_STAR8 = 9002,
        EFX_SHAPE_STAR16 = 9003,
        EFX_SHAPE_STAR24 = 9004,
        EFX_SHAPE_STAR32 = 9005,
        EFX_SHAPE_STAR_MAX = 9005,
        EFX_SHAPE_CROSS_CLASS = 10000,
        EFX_SHAPE_CROSS_SMALL = 10000,
        EFX_SHAPE_CROSS_MEDIUM = 10001,
        EFX_SHAPE_CROSS_LARGE = 10002,
        EFX_SHAPE_CROSS_MAX = 10002,
        /// <summary>
        /// Arrows take fifteen codes: four single arrows, six ARROW2 pairs at 11004 to 11009, four
        /// ARROW3 triples at 11010 to 11013 and one ARROW4 at 11014.
        /// </summary>
        EFX_SHAPE_ARROW_CLASS = 11000,
        EFX_SHAPE_ARROW_L = 11000,
        EFX_SHAPE_ARROW_R = 11001,
        EFX_SHAPE_ARROW_T = 11002,
        EFX_SHAPE_ARROW_B = 11003,
        EFX_SHAPE_ARROW2_L_AND_R = 11004,
        EFX_SHAPE_ARROW2_T_AND_B = 11005,
        EFX_SHAPE_ARROW2_L_AND_T = 11006,
        EFX_SHAPE_ARROW2_L_AND_B = 11007,
        EFX_SHAPE_ARROW2_R_AND_T = 11008,
        EFX_SHAPE_ARROW2_R_AND_B = 11009,
        EFX_SHAPE_ARROW3_L_AND_T_AND_R = 11010,
        EFX_SHAPE_ARROW3_T_AND_R_AND_B = 11011,
        EFX_SHAPE_ARROW3_L_AND_B_AND_R = 11012,
        EFX_SHAPE_ARROW3_L_AND_T_AND_B = 11013,
        EFX_SHAPE_ARROW4_L_AND_T_AND_R_AND_B = 11014,
        EFX_SHAPE_ARROW_MAX = 11014,
    }

    /// <summary>
    /// Inner band styles run 0 to 2 with no gaps, and the _MAX member repeats the value of
    /// EFX_SHAPE_INNERSTYLE_RAISED.
    /// </summary>
    public enum EfxShapeInnerBandStyleConstants
    {
        EFX_SHAPE_INNERSTYLE_NONE = 0,
        EFX_SHAPE_INNERSTYLE_INSET = 1,
        EFX_SHAPE_INNERSTYLE_RAISED = 2,
        EFX_SHAPE_INNERSTYLE_MAX = 2,
    }

    /// <summary>
    /// These values match the inner band style enum one for one, but the types are distinct, so
    /// moving a value between them needs an explicit cast.
    /// </summary>
    public enum EfxShapeOuterBandStyleConstants
    {
        EFX_SHAPE_OUTERSTYLE_NONE = 0,
        EFX_SHAPE_OUTERSTYLE_INSET = 1,
        EFX_SHAPE_OUTERSTYLE_RAISED = 2,
        EFX_SHAPE_OUTERSTYLE_MAX = 2,
    }

    /// <summary>
    /// Each value is horizontal * 3 + vertical, with left, hcenter and right as 0, 1 and 2 and top,
    /// vcenter and bottom as 0, 1 and 2; RIGHT_VCENTER is 2 * 3 + 1 = 7, so value / 3 recovers the
    /// horizontal part and value % 3 the vertical part.
    /// </summary>
    public enum EfxTextAlignConstants
    {
        EFX_TEXTALIGN_LEFT_TOP = 0,
        EFX_TEXTALIGN_LEFT_VCENTER = 1,
        EFX_TEXTALIGN_LEFT_BOTTOM = 2,
        EFX_TEXTALIGN_HCENTER_TOP = 3,
        EFX_TEXTALIGN_HCENTER_VCENTER = 4,
        EFX_TEXTALIGN_HCENTER_BOTTOM = 5,
        EFX_TEXTALIGN_RIGHT_TOP = 6,
        EFX_TEXTALIGN_RIGHT_VCENTER = 7,
        EFX_TEXTALIGN_RIGHT_BOTTOM = 8,
        EFX_TEXTALIGN_MAX = 8,
    }

    /// <summary>
    /// Members are listed by appearance, not by value: the light and heavy variants hold 1 to 4,
    /// and their extra counterparts hold 8 to 11.
    /// </summary>
    public enum EfxTextStyleConstants
    {
        EFX_TEXTSTYLE_NORMAL = 0,
        EFX_TEXTSTYLE_INSETLIGHT = 1,
        /// <summary>
        /// Together the members cover every integer from 0 to 11 exactly once, and
        /// EFX_TEXTSTYLE_MAX equals the extra-heavy raised code.
        /// </summary>
        EFX_TEXTSTYLE_INSETEXTRALIGHT = 8,
        EFX_TEXTSTYLE_INSETHEAVY = 2,
        EFX_TEXTSTYLE_INSETEXTRAHEAVY = 9,
        EFX_TEXTSTYLE_RAISEDLIGHT = 3,
        EFX_TEXTSTYLE_RAISEDEXTRALIGHT = 10,
        EFX_TEXTSTYLE_RAISEDHEAVY = 4,
        EFX_TEXTSTYLE_RAISEDEXTRAHEAVY = 11,
        EFX_TEXTSTYLE_DROPSHADOW = 5,
        EFX_TEXTSTYLE_BLOCKSHADOW = 6,
        EFX_TEXTSTYLE_OUTLINEBLOCK = 7,
        EFX_TEXTSTYLE_MAX = 11,
    }

    /// <summary>
    /// Directions go clockwise from north in steps of one, so (d + 4) % 8 gives the opposite
    /// direction: 1 for NE maps to 5 for SW. This enum has no _MAX member.
    /// </summary>
    public enum EmbossConstants
    {
        EMBOSS_N = 0,
        EMBOSS_NE = 1,
        EMBOSS_E = 2,
        EMBOSS_SE = 3,
        EMBOSS_S = 4,
        EMBOSS_SW = 5,
        EMBOSS_W = 6,
        EMBOSS_NW = 7,
    }

    /// <summary>
    /// Only the default value 2 is named; any other integer still converts to this type by cast but
    /// has no name.
    /// </summary>
    public enum EnableTwainAutoFeedConstants
    {
        TWAIN_AUTOFEED_DEFAULT = 2,
    }

    /// <summary>
    /// Same shape as the auto-feed enum: one named value, 2.
    /// </summary>
    public enum EnableTwainFeederConstants
    {
        TWAIN_FEEDER_DEFAULT = 2,
    }

    /// <summary>
    /// Error codes start at 20000 and are grouped into blocks with unnamed gaps between them, so
    /// Enum.IsDefined is the way to tell whether an integer is a listed code; a range test alone is
    /// not enough.
    /// </summary>
    public enum ErrorConstants
    {
        ERROR_FAILURE = 20000,
        ERROR_NO_MEMORY = 20001,
        ERROR_NO_BITMAP = 20002,
        ERROR_MEMORY_TOO_LOW = 20003,
        ERROR_FILE_LSEEK = 20004,
        ERROR_FILE_WRITE = 20005,
        ERROR_FILE_GONE = 20006,
        ERROR_FILE_READ = 20007,
        ERROR_INV_FILENAME = 20008,
        ERROR_FILE_FORMAT = 20009,
        ERROR_FILENOTFOUND = 20010,
        ERROR_INV_RANGE = 20011,
        ERROR_IMAGE_TYPE = 20012,
        ERROR_INV_PARAMETER = 20013,
        ERROR_FILE_OPEN = 20014,
        ERROR_UNKNOWN_COMP = 20015,
        ERROR_FEATURE_NOT_SUPPORTED = 20016,
        ERROR_NOT_256_COLOR = 20017,
        ERROR_PRINTER = 20018,
        ERROR_CRC_CHECK = 20019,
        /// <summary>
        /// 20020 lies between ERROR_CRC_CHECK and ERROR_QFACTOR but has no name.
        /// </summary>
        ERROR_QFACTOR = 20021,
        ERROR_TARGAINSTALL = 20022,
        ERROR_OUTPUTTYPE = 20023,
        ERROR_XORIGIN = 20024,
        ERROR_YORIGIN = 20025,
        ERROR_VIDEOTYPE = 20026,
        ERROR_BITPERPIXEL = 20027,
        ERROR_WINDOWSIZE = 20028,
        ERROR_NORMAL_ABORT = 20029,
        ERROR_NOT_INITIALIZED = 20030,
        ERROR_CU_BUSY = 20031,
        ERROR_INVALID_TABLE_TYPE = 20032,
        ERROR_UNEQUAL_TABLES = 20033,
        ERROR_INVALID_BUFFER = 20034,
        ERROR_MISSING_TILE_DATA = 20035,
        ERROR_INVALID_QVALUE = 20036,
        ERROR_INVALIDDATA = 20037,
        ERROR_INVALID_COMPRESSED_TYPE = 20038,
        ERROR_INVALID_COMPONENT_NUM = 20039,
        ERROR_INVALID_PIXEL_TYPE = 20040,
        ERROR_INVALID_PIXEL_SAMPLING = 20041,
        ERROR_INVALID_SOURCE_FILE = 20042,
        ERROR_INVALID_TARGET_FILE = 20043,
        ERROR_INVALID_IMAGE_DIMS = 20044,
        ERROR_INVALID_TILE_DIMS = 20045,
        ERROR_INVALID_PIX_BUFF_DIMS = 20046,
        ERROR_SEGMENT_OVERFLOW = 20047,
        ERROR_INVALID_SUBSAMPLING = 20048,
        ERROR_INVALID_Q_VIS_TABLE = 20049,
        ERROR_INVALID_DC_CODE_TABLE = 20050,
        ERROR_INVALID_AC_CODE_TABLE = 20051,
        ERROR_INSUFFICIENT_DATA = 20052,
        ERROR_MISSING_FUNC_POINTER = 20053,
        ERROR_TOO_MANY_DC_CODE_TABLES = 20054,
        ERROR_TOO_MANY_AC_CODE_TABLES = 20055,
        ERROR_INVALID_SUBIMAGE = 20056,
        ERROR_INVALID_ABORTION = 20057,
        ERROR_CU_NO_SUPPORT = 20058,
        ERROR_CU_FAILURE = 20059,
        ERROR_BAD_POINTER = 20060,
        ERROR_HEADER_DATA_FAILURE = 20061,
        ERROR_COMPRESSED_DATA_FAILURE = 20062,
        ERROR_FIXEDPAL_DATA = 20063,
        ERROR_LOADFONT_DATA = 20064,
        ERROR_NO_STAMP = 20065,
        /// <summary>
        /// The values 20066 to 20069 are not named; the G3CODE group and the EOF and EOL codes that
        /// follow run from 20070 to 20077.
        /// </summary>
        ERROR_G3CODE_INVALID = 20070,
        ERROR_G3CODE_EOF = 20071,
        ERROR_G3CODE_EOL = 20072,
        ERROR_PREMATURE_EOF = 20073,
        ERROR_PREMATURE_EOL = 20074,
        ERROR_UNCOMP_EOF = 20075,
        ERROR_ACT_INCOMP = 20076,
        ERROR_BAD_DECODE_STATE = 20077,
        ERROR_VERSION_NUMBER = 20078,
        /// <summary>
        /// The TWAIN-prefixed codes run without gaps from 20079 to 20090.
        /// </summary>
        ERROR_TWAIN_NODSM = 20079,
        ERROR_TWAIN_BUMMER = 20080,
        ERROR_TWAIN_LOWMEMORY = 20081,
        ERROR_TWAIN_NODS = 20082,
        ERROR_TWAIN_MAXCONNECTIONS = 20083,
        ERROR_TWAIN_OPERATIONERROR = 20084,
        ERROR_TWAIN_BADCAP = 20085,
        ERROR_TWAIN_BADPROTOCOL = 20086,
        ERROR_TWAIN_BADVALUE = 20087,
        ERROR_TWAIN_SEQERROR = 20088,
        ERROR_TWAIN_BADDEST = 20089,
        ERROR_TWAIN_CANCEL = 20090,
        ERROR_PANWINDOW_NOT_CREATED = 20091,
        /// <summary>
        /// The values 20092 to 20099 have no name; the FPX-prefixed codes that follow run from
        /// 20101 to 20134.
        /// </summary>
        ERROR_USER_ABORT = 20100,
        ERROR_FPX_INVALID_FORMAT = 20101,
        ERROR_FPX_FILE_WRITE = 20102,
        ERROR_FPX_FILE_READ = 20103,
        ERROR_FPX_FILE_NOT_FOUND = 20104,
        ERROR_FPX_COLOR_CONVERSION = 20105,
        ERROR_FPX_SEVER_INIT = 20106,
        ERROR_FPX_LOW_MEMORY = 20107,
        ERROR_FPX_IMAGE_TOO_BIG = 20108,
        ERROR_FPX_INVALID_COMPRESSION = 20109,
        ERROR_FPX_INVALID_RESOLUTION = 20110,
        ERROR_FPX_INVALID_FPX_HANDLE = 20111,
        ERROR_FPX_TOO_MANY_LINES = 20112,
        ERROR_FPX_BAD_COORDINATES = 20113,
        ERROR_FPX_FILE_SYSTEM_FULL = 20114,
        ERROR_FPX_MISSING_TABLE = 20115,
        ERROR_FPX_RETURN_PARAMETER_TOO_LARGE = 20116,
        ERROR_FPX_NOT_A_VIEW = 20117,
        ERROR_FPX_VIEW_IS_TRANFORMLESS = 20118,
        ERROR_FPX_ERROR = 20119,
        ERROR_FPX_UNIMPLEMENTED_FUNCTION = 20120,
        ERROR_FPX_INVALID_IMAGE_DESC = 20121,
        ERROR_FPX_INVALID_JPEG_TABLE = 20122,
        ERROR_FPX_ILLEGAL_JPEG_ID = 20123,
        ERROR_FPX_MEMORY_ALLOCATION_FAILED = 20124,
        ERROR_FPX_NO_MEMORY_MANAGEMENT = 20125,
        ERROR_FPX_OBJECT_CREATION_FAILED = 20126,
        ERROR_FPX_EXTENSION_FAILED = 20127,
        ERROR_FPX_FREE_NULL_PTR = 20128,
        ERROR_FPX_INVALID_TILE = 20129,
        ERROR_FPX_FILE_IN_USE = 20130,
        ERROR_FPX_FILE_CREATE_ERROR = 20131,
        ERROR_FPX_FILE_NOT_OPEN_ERROR = 20132,
        ERROR_FPX_USER_ABORT = 20133,
        ERROR_FPX_OLE_FILE_ERROR = 20134,
        /// <summary>
        /// 20135 to 20139 have no name; codes resume at 20140 and run to 20151.
        /// </summary>
        ERROR_BAD_TAG = 20140,
        ERROR_INVALID_STAMP_SIZE = 20141,
        ERROR_BAD_STAMP = 20142,
        ERROR_EXPRESS_NOT_ENABLED = 20143,
        ERROR_IMAGE_EMPTY = 20144,
        ERROR_NO_CHANGE = 20145,
        ERROR_LZW_LOCKED = 20146,
        ERROR_FPXEXTENSIONS_LOCKED = 20147,
        ERROR_ANN_LOCKED = 20148,
        ERROR_EXCEPTION = 20149,
        ERROR_DLG_CANCELED = 20150,
        ERROR_DLG_FAILED = 20151,
        /// <summary>
        /// ISIS-prefixed codes occupy 20160 to 20171, and DOC-prefixed codes follow at 20180 to
        /// 20190.
        /// </summary>
        ERROR_ISIS_NOCURSCANNER = 20160,
        ERROR_ISIS_SCANDRIVER_NOT_LOADED = 20161,
        ERROR_ISIS_CANCEL = 20162,
        ERROR_ISIS_BAD_TAG_OR_VALUE = 20163,
        ERROR_ISIS_NOT_READY = 20164,
        ERROR_ISIS_NO_PAGE = 20165,
        ERROR_ISIS_JAM = 20166,
        ERROR_ISIS_SCANNER_ERROR = 20167,
        ERROR_ISIS_BUSY = 20168,
        ERROR_ISIS_FILE_ERROR = 20169,
        ERROR_ISIS_NETWORK_ERROR = 20170,
        ERROR_ISIS_NOT_INSTALLED = 20171,
        ERROR_DOC_NOT_INITIALIZED = 20180,
        ERROR_DOC_HANDLE = 20181,
        ERROR_DOC_EMPTY = 20182,
        ERROR_DOC_INVALID_FONT = 20183,
        ERROR_DOC_INVALID_PAGE = 20184,
        ERROR_DOC_INVALID_RULE = 20185,
        ERROR_DOC_INVALID_ZONE = 20186,
        ERROR_DOC_TYPE_ZONE = 20187,
        ERROR_DOC_INVALID_COLUMN = 20188,
        ERROR_DOC_INVALID_LINE = 20189,
        ERROR_DOC_INVALID_WORD = 20190,
        /// <summary>
        /// OCR-prefixed codes take the longest run, 55 values from 20191 to 20245 with no gaps.
        /// </summary>
        ERROR_OCR_LOCKED = 20191,
        ERROR_OCR_NOT_INITIALIZED = 20192,
        ERROR_OCR_MAX_REGIONS = 20193,
        ERROR_OCR_OPTION = 20194,
        ERROR_OCR_CONVERT_DIB = 20195,
        ERROR_OCR_CANCELED = 20196,
        ERROR_OCR_INVALID_OUTPUT = 20197,
        ERROR_OCR_BLOCKED = 20198,
        ERROR_OCR_RPCMEM = 20199,
        ERROR_OCR_FATAL = 20200,
        ERROR_OCR_BADTAG = 20201,
        ERROR_OCR_BADVAL = 20202,
        ERROR_OCR_BADTYPE = 20203,
        ERROR_OCR_NOFILE = 20204,
        ERROR_OCR_BADTOK = 20205,
        ERROR_OCR_BADFMT = 20206,
        ERROR_OCR_BADMATCH = 20207,
        ERROR_OCR_NOSUPPORT = 20208,
        ERROR_OCR_BADID = 20209,
        ERROR_OCR_NOLANG = 20210,
        ERROR_OCR_LANGOVFL = 20211,
        ERROR_OCR_NOISRC = 20212,
        ERROR_OCR_NOTIDL = 20213,
        ERROR_OCR_NOVER = 20214,
        ERROR_OCR_NODRAW = 20215,
        ERROR_OCR_MEMERR = 20216,
        ERROR_OCR_BADRGN = 20217,
        ERROR_OCR_NOICR = 20218,
        ERROR_OCR_NOACTV = 20219,
        ERROR_OCR_NOMORE = 20220,
        ERROR_OCR_NOTWAIT = 20221,
        ERROR_OCR_LEXOVFL = 20222,
        ERROR_OCR_PREPROC = 20223,
        ERROR_OCR_BADFILE = 20224,
        ERROR_OCR_BADSCAN = 20225,
        ERROR_OCR_NOIMG = 20226,
        ERROR_OCR_NOLICN = 20227,
        ERROR_OCR_NOLCSRV = 20228,
        ERROR_OCR_LMEMERR = 20229,
        ERROR_OCR_RESCHNG = 20230,
        ERROR_OCR_BADPLGN = 20231,
        ERROR_OCR_NOSINK = 20232,
        ERROR_OCR_NOSRC = 20233,
        ERROR_OCR_NOTOK = 20234,
        ERROR_OCR_IMBUFOVFL = 20235,
        ERROR_OCR_TMOUT = 20236,
        ERROR_OCR_BADVRS = 20237,
        ERROR_OCR_TAGNNW = 20238,
        ERROR_OCR_SRVCAN = 20239,
        ERROR_OCR_WRFAIL = 20240,
        ERROR_OCR_SCNCAN = 20241,
        ERROR_OCR_RGOCCLD = 20242,
        ERROR_OCR_NOTORNT = 20243,
        ERROR_OCR_ACCDEN = 20244,
        ERROR_OCR_BADUOR = 20245,
        /// <summary>
        /// 20246 to 20249 have no name; this block runs from 20250 to 20259.
        /// </summary>
        ERROR_RECORDING = 20250,
        ERROR_COMPRESSOR = 20251,
        ERROR_SOUND_DEVICE = 20252,
        ERROR_DEVICE_INUSE = 20253,
        ERROR_INV_TRACKTYPE = 20254,
        ERROR_NO_SOUNDCARD = 20255,
        ERROR_NOT_RECORDING = 20256,
        ERROR_INV_MODE = 20257,
        ERROR_NO_VIDEO_MODULE = 20258,
        ERROR_QUEUE_FULL = 20259,
        /// <summary>
        /// A contiguous block from 20270 to 20292 follows, ending with ERROR_VIDEO_LOCKED.
        /// </summary>
        ERROR_HOST_RESOLVE = 20270,
        ERROR_CANT_INITIALIZE = 20271,
        ERROR_NO_CONNECTION = 20272,
        ERROR_HOST_NOT_FOUND = 20273,
        ERROR_NOT_SERVER = 20274,
        ERROR_NO_CONNECTIONS = 20275,
        ERROR_CONNECT_REFUSED = 20276,
        ERROR_IS_CONNECTED = 20277,
        ERROR_NET_UNREACH = 20278,
        ERROR_TIME_OUT = 20279,
        ERROR_NET_DOWN = 20280,
        ERROR_NO_BUFFERS = 20281,
        ERROR_NO_FILE_DESCR = 20282,
        ERROR_DATA_QUEUED = 20283,
        ERROR_UNKNOWN = 20284,
        ERROR_CONNECT_RESET = 20285,
        ERROR_TRANSFER_ABORTED = 20286,
        ERROR_DSHOW_FAILURE = 20287,
        ERROR_REGISTRY_READ = 20288,
        ERROR_WAVE_FORMAT = 20289,
        ERROR_INSUFICIENT_BUFFER = 20290,
        ERROR_WAVE_CONVERT = 20291,
        ERROR_VIDEO_LOCKED = 20292,
        /// <summary>
        /// 20293 to 20309 have no name; this block holds six codes, 20310 to 20315.
        /// </summary>
        ERROR_PAGE_NOT_FOUND = 20310,
        ERROR_DELETE_LAST_PAGE = 20311,
        ERROR_NO_HOTKEY = 20312,
        ERROR_CANNOT_CREATE_HOTKEY_WINDOW = 20313,
        ERROR_MEDICAL_NOT_ENABLED = 20314,
        ERROR_JBIG_NOT_ENABLED = 20315,
        /// <summary>
        /// CAPTURE and related codes run without gaps from 20320 to 20340, and
        /// ERROR_CAPTURE_NO_MENU at 20340 is the largest error value.
        /// </summary>
        ERROR_CAPTURE_STILL_IN_PROCESS = 20320,
        ERROR_INVALID_DELAY = 20321,
        ERROR_INVALID_COUNT = 20322,
        ERROR_INVALID_INTERVAL = 20323,
        ERROR_HOTKEY_CONFILCTS_WITH_CANCELKEY = 20324,
        ERROR_CAPTURE_INVALID_AREA_TYPE = 20325,
        ERROR_CAPTURE_NO_OPTION_STRUCTURE = 20326,
        ERROR_CAPTURE_INVALID_FILL_PATTERN = 20327,
        ERROR_CAPTURE_INVALID_LINE_STYLE = 20328,
        ERROR_CAPTURE_INVALID_INFOWND_POS = 20329,
        ERROR_CAPTURE_INVALID_INFOWND_SIZE = 20330,
        ERROR_CAPTURE_ZERO_AREA_SIZE = 20331,
        ERROR_CAPTURE_FILE_ACCESS_FAILED = 20332,
        ERROR_CAPTURE_INVALID_32BIT_EXE_OR_DLL = 20333,
        ERROR_CAPTURE_INVALID_RESOURCE_TYPE = 20334,
        ERROR_CAPTURE_INVALID_RESOURCE_INDEX = 20335,
        ERROR_CAPTURE_NO_ACTIVE_WINDOW = 20336,
        ERROR_CAPTURE_CANNOT_CAPTURE_WINDOW = 20337,
        ERROR_CAPTURE_STRING_ID_NOT_DEFINED = 20338,
        ERROR_CAPTURE_DELAY_LESS_THAN_ZERO = 20339,
        ERROR_CAPTURE_NO_MENU = 20340,
    }
}
