/*
 * Holds the option and status values that other code passes or compares as plain ints. Every
 * member has an explicit number, so casting to int gives the value written here, not its position
 * in the list.
 */
namespace SampleProgram
{
internal enum SLCS_ALIGNMENT
{
    ALIGN_LEFT = 0,
    ALIGN_CENTER = 1,
    ALIGN_RIGHT = 2,
    ALIGN_BOTH_SIDE = 3,
};

internal enum SLCS_BLOCK_OPTION
{
    LINE_OVER_WRITING = 0,
    LINE_EXCLUSIVE_OR = 1,
    LINE_DELETE = 2,
    SLOPE = 3,
    BOX = 4,
};

internal enum SLCS_CIRCLE_SIZE
{
    CIRCLE_SIZE_1 = 1,
    CIRCLE_SIZE_2 = 2,
    CIRCLE_SIZE_3 = 3,
    CIRCLE_SIZE_4 = 4,
    CIRCLE_SIZE_5 = 5,
    CIRCLE_SIZE_6 = 6,
};

internal enum SLCS_DATAMATRIX_SIZE
{
    DATAMATRIX_SIZE_1 = 1,
    DATAMATRIX_SIZE_2 = 2,
    DATAMATRIX_SIZE_3 = 3,
    DATAMATRIX_SIZE_4 = 4,
};

internal enum SLCS_DITHER_OPTION
{
    /// <summary>
    /// DITHER_NONE is -1 and the other values skip 2 to 5, so casting an arbitrary int can produce
    /// an undefined member.
    /// </summary>
    DITHER_NONE = -1,
    DITHER_1 = 0,
    DITHER_2 = 1,
    DITHER_3 = 6,
    DITHER_4 = 7,
};

/// <summary>
/// Each positive member is a distinct power of two, so several can be set in one int and tested
/// with bitwise AND. The two negative members fall outside that scheme.
/// </summary>
internal enum SLCS_ERROR_CODE
{
    ERR_CODE_NO_ERROR = 0,
    ERR_CODE_RESERVED_1 = 1,
    ERR_CODE_WAIT_FOR_LABEL_TAKEN = 2,
    ERR_CODE_BOARD_OVER_HEAT = 4,
    ERR_CODE_AUTO_SENSING = 8,
    ERR_CODE_TPH_OVER_HEAT = 16,
    ERR_CODE_MOTOR_OVER_HEAT = 32,
    ERR_CODE_COVER_OPEN = 64,
    ERR_CODE_PAPER_EMPTY = 128,
    ERR_CODE_PAUSED_LABEL = 256,
    ERR_CODE_PRINTING_LABEL = 512,
    ERR_CODE_BUILDING_LABEL = 1024,
    ERR_CODE_UNABLE_CONNECT = (-1),
    ERR_CODE_UNKNOWN = (-2),
};

/// <summary>
/// Members use char literals, so each int value is that character's code; for example, LEFTALIGN is
/// 76.
/// </summary>
internal enum SLCS_FONT_ALIGNMENT
{
    LEFTALIGN = 'L',
    RIGHTALIGN = 'R',
    CENTERALIGN = 'C',
};

internal enum SLCS_FONT_DIRECTION
{
    LEFTTORIGHT = 0,
    RIGHTTOLEFT = 1,
};

internal enum SLCS_MEDIA_TYPE
{
    GAP = 0,
    CONTINUOUS = 1,
    BLACKMARK = 2,
};

internal enum SLCS_ORIENTATION
{
    TOP2BOTTOM = 0,
    BOTTOM2TOP = 1,
};

internal enum SLCS_PDF417_DATA_TYPE
{
    PDF417_TEXT_TYPE = 0,
    PDF417_NUMERIC_TYPE = 1,
    PDF417_BINARY_TYPE = 2,
};

internal enum SLCS_QRCODE_ECC_LEVEL
{
    QRECCLEVEL_L = 1,
    QRECCLEVEL_M = 2,
    QRECCLEVEL_Q = 3,
    QRECCLEVEL_H = 4,
};

internal enum SLCS_QRCODE_MODEL
{
    QRMODEL_1 = 1,
    QRMODEL_2 = 2,
};

internal enum SLCS_ROTATION
{
    /// <summary>
    /// The value counts quarter turns: ROTATE_270 is 3, or three 90-degree steps.
    /// </summary>
    ROTATE_0 = 0,
    ROTATE_90 = 1,
    ROTATE_180 = 2,
    ROTATE_270 = 3,
};

/// <summary>
/// These members use the same char-backed values; for example, ASCII is 85.
/// </summary>
internal enum SLCS_VECTOR_FONT
{
    ASCII = 'U',
    KS5601 = 'K',

    BIG5 = 'B',
    GB2312 = 'G',
    ShiftJIS = 'J',

};
}
