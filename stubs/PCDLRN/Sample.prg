# Sample part program for the PCDLRN stand-in; the format is described at the top of PartProgram.vb.
MinusTolerancesShowNegative = 0

# Measured features and a datum (types that the transfer leaves alone)
COMMAND CIR1 100
COMMAND CIR2 100
COMMAND PLN1 100
COMMAND A DATDEF_COMMAND
COMMAND B DATDEF_COMMAND

# Point set constructed as a feature for inspection (type 2117), untoleranced
COMMAND SET1 INSPECTION_POINT_SET IsConstructedFeature
    NOMINAL 0 = 12
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0

# ISO size dimensions: point mode untoleranced, linear mode toleranced, linear mode with code H7, angular mode
COMMAND SIZE1 ISO_SIZE_COMMAND IsDimension
    MODE_TYPE 0 = 1
    NOMINAL 0 = 8
    UPPER_TOLERANCE 0 = 0
    LOWER_TOLERANCE 0 = 0
COMMAND SIZE2 ISO_SIZE_COMMAND IsDimension
    MODE_TYPE 0 = 2
    NOMINAL 0 = 40
    UPPER_TOLERANCE 0 = 0.05
    LOWER_TOLERANCE 0 = 0.05
COMMAND SIZE3 ISO_SIZE_COMMAND IsDimension
    MODE_TYPE 0 = 2
    NOMINAL 0 = 25
    TOLERANCE_CODE 0 = H7
    UPPER_TOLERANCE 0 = 0
    LOWER_TOLERANCE 0 = 0
COMMAND ANGLE1 ISO_SIZE_COMMAND IsDimension
    MODE_TYPE 0 = 3
    NOMINAL 0 = 45
    RANGE 0 = 0

# ASME size dimension, untoleranced
COMMAND ASME1 ASME_SIZE_COMMAND IsDimension
    NOMINAL 0 = 16
    UPPER_TOLERANCE 0 = 0
    LOWER_TOLERANCE 0 = 0

# Location of CIR1: start command and the axes X (untoleranced), Y (toleranced) and D
COMMAND LOC1 DIMENSION_START_LOCATION IsDimension
COMMAND LOC1_X 101 IsDimension IsLocationAxis AxisLetter=X
    NOMINAL 0 = 55
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0
COMMAND LOC1_Y 101 IsDimension IsLocationAxis AxisLetter=Y
    NOMINAL 0 = -20
    F_PLUS_TOL 0 = 0.1
    F_MINUS_TOL 0 = 0.1
COMMAND LOC1_D 101 IsDimension IsLocationAxis AxisLetter=D
    NOMINAL 0 = 10
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0

# True position of CIR2: start command and the datum axis DF
COMMAND POS1 DIMENSION_TRUE_START_POSITION IsDimension
COMMAND POS1_DF 102 IsDimension IsTruePosAxis AxisLetter=DF
    NOMINAL 0 = 20
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0

# Keyin, 2D distance and 3D distance dimensions
COMMAND KEYIN1 DIMENSION_KEYIN IsDimension
    NOMINAL 0 = 5
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0
COMMAND DIST1 DIMENSION_2D_DISTANCE IsDimension
    NOMINAL 0 = 30
    F_PLUS_TOL 0 = 0
    F_MINUS_TOL 0 = 0
COMMAND DIST2 DIMENSION_3D_DISTANCE IsDimension
    NOMINAL 0 = 60
    F_PLUS_TOL 0 = 0.2
    F_MINUS_TOL 0 = 0.2

# Feature control frame, position (symbol 2) of CIR1 and CIR2 to datums A and B:
# sizes at 1 and 2, summary axes X Y TP per feature, datum tolerance at 9
COMMAND FCF1 FEATURE_CONTROL_FRAME IsDimension
    GDT_SYMBOL 1 = 2
    LINE2_FEATNAME 1 = CIR1
    LINE2_FEATNAME 2 = CIR2
    SUMMARY_AXIS 1 = X
    SUMMARY_AXIS 2 = Y
    SUMMARY_AXIS 3 = TP
    SUMMARY_AXIS 4 = X
    SUMMARY_AXIS 5 = Y
    SUMMARY_AXIS 6 = TP
    DIM_RPT_DATUM 1 = A
    DIM_RPT_DATUM 2 = B
    SIZE_SYMBOL 1 = 1
    NOMINAL 1 = 10
    F_PLUS_TOL 1 = 0
    F_MINUS_TOL 1 = 0
    SIZE_SYMBOL 2 = 1
    NOMINAL 2 = 20
    F_PLUS_TOL 2 = 0.1
    F_MINUS_TOL 2 = 0.1
    AXIS_NOMINAL 9 = 30
    AXIS_PLUS_TOL 9 = 0
    AXIS_MINUS_TOL 9 = 0
