' Stand-in for the enumerations of the measuring program's automation library PCDLRN (a host
' program, not rebuilt): the command types and field types that Toleranztabelle names. Only the
' number 2117 of INSPECTION_POINT_SET is fixed by the program; the other numbers are the
' stand-in's own.
Public Enum OBTYPE
    DATDEF_COMMAND = 1
    ISO_SIZE_COMMAND = 2
    ASME_SIZE_COMMAND = 3
    DIMENSION_START_LOCATION = 4
    DIMENSION_TRUE_START_POSITION = 5
    DIMENSION_KEYIN = 6
    DIMENSION_2D_DISTANCE = 7
    DIMENSION_3D_DISTANCE = 8
    FEATURE_CONTROL_FRAME = 9
    ''' <summary>Point set constructed as a feature for inspection.</summary>
    INSPECTION_POINT_SET = 2117
End Enum

Public Enum ENUM_FIELD_TYPES
    NOMINAL = 1
    F_PLUS_TOL
    F_MINUS_TOL
    UPPER_TOLERANCE
    LOWER_TOLERANCE
    RANGE
    TOLERANCE_CODE
    MODE_TYPE
    UPPER_MODIFIER
    LOWER_MODIFIER
    MODIFIER_LIST
    GDT_SYMBOL
    SIZE_SYMBOL
    LINE1_NOMINAL
    LINE2_FEATNAME
    SUMMARY_AXIS
    DIM_RPT_DATUM
    AXIS_NOMINAL
    AXIS_PLUS_TOL
    AXIS_MINUS_TOL
End Enum
