/*
 * Defines the option sets for barcode generation: symbology, symbol sizes, error correction,
 * orientation, quiet zone, check characters and units of measure. Each enum carries a fixed GUID
 * so it keeps one type identity when exposed through COM. The types share no state and need no
 * call order. Their explicit integer values are what callers pass, so changing one changes what an
 * existing integer selects.
 */
#pragma warning disable CS1591

namespace CyriTra
{
    
    
    /// <summary>
    /// Values 1 to 23 are square sizes in ascending order and 24 to 28 are rectangular ones, so a
    /// higher value does not always mean a larger symbol. Auto is 0, so a default or uninitialized
    /// value also selects Auto.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("9998C7B8-6FD4-4022-8CA2-301948C4D217")]
    public enum enumDATAMATRIX_SIZE
    {
        
        DataMatrixSize_Auto = 0,
        DataMatrixSize_10x10 = 1,
        DataMatrixSize_12x12 = 2,
        DataMatrixSize_14x14 = 3,
        DataMatrixSize_16x16 = 4,
        DataMatrixSize_18x18 = 5,
        DataMatrixSize_20x20 = 6,
        DataMatrixSize_22x22 = 7,
        DataMatrixSize_24x24 = 8,
        DataMatrixSize_26x26 = 9,
        DataMatrixSize_32x32 = 10,
        DataMatrixSize_36x36 = 11,
        DataMatrixSize_40x40 = 12,
        DataMatrixSize_48x48 = 13,
        DataMatrixSize_52x52 = 14,
        DataMatrixSize_64x64 = 15,
        DataMatrixSize_72x72 = 16,
        DataMatrixSize_80x80 = 17,
        DataMatrixSize_88x88 = 18,
        DataMatrixSize_96x96 = 19,
        DataMatrixSize_104x104 = 20,
        DataMatrixSize_120x120 = 21,
        DataMatrixSize_132x132 = 22,
        DataMatrixSize_144x144 = 23,
        DataMatrixSize_8x18 = 24,
        DataMatrixSize_8x32 = 25,
        DataMatrixSize_12x26 = 26,
        DataMatrixSize_16x36 = 27,
        DataMatrixSize_16x48 = 28,
    }

    [System.Runtime.InteropServices.GuidAttribute("521BE3D5-398A-47DC-8CD7-72FF3CA2C945")]
    public enum enumOPTIONAL_CHECK
    {
        
        /// <summary>
        /// Zero means no check character, so a default value leaves checking off.
        /// </summary>
        No_Check_Char = 0,
        Barcode_Only = 1,
        Barcode_And_Text = 2,
    }

    [System.Runtime.InteropServices.GuidAttribute("0E8A7873-6B67-4A7F-80D1-8E9B40966662")]
    public enum enumORIENTATION
    {
        
        /// <summary>
        /// Each value equals its angle in degrees; integers other than 0, 90, 180 and 270 name no
        /// member.
        /// </summary>
        Degrees_0 = 0,
        Degrees_90 = 90,
        Degrees_180 = 180,
        Degrees_270 = 270,
    }

    [System.Runtime.InteropServices.GuidAttribute("7FA23FC4-BD17-4BCE-A36D-B0D02C92573F")]
    public enum enumPDF417_ERROR_CORRECTION_LEVEL
    {
        
        /// <summary>
        /// Auto is 9 rather than 0, so a zero-initialized value selects the real level ECLevel_0,
        /// not automatic choice.
        /// </summary>
        ECLevel_Auto = 9,
        ECLevel_0 = 0,
        ECLevel_1 = 1,
        ECLevel_2 = 2,
        ECLevel_3 = 3,
        ECLevel_4 = 4,
        ECLevel_5 = 5,
        ECLevel_6 = 6,
        ECLevel_7 = 7,
        ECLevel_8 = 8,
    }

    [System.Runtime.InteropServices.GuidAttribute("69102DE0-9551-40C9-AF30-1F73AAEC4B03")]
    public enum enumPDF417_ROW_HEIGHT
    {
        
        /// <summary>
        /// Values 2 to 6 match the multiplier in each name. No member is 0, so
        /// default(enumPDF417_ROW_HEIGHT) names no member.
        /// </summary>
        RowHeight_2x = 2,
        RowHeight_3x = 3,
        RowHeight_4x = 4,
        RowHeight_5x = 5,
        RowHeight_6x = 6,
    }

    [System.Runtime.InteropServices.GuidAttribute("BA9E242B-4331-42D3-BC45-9D2310C52BCA")]
    public enum enumQRCODE_ERROR_CORRECTION_LEVEL
    {
        
        /// <summary>
        /// Levels start at 1, so a zero-initialized value is none of L, M, Q or H.
        /// </summary>
        ECLevel_L = 1,
        ECLevel_M = 2,
        ECLevel_Q = 3,
        ECLevel_H = 4,
    }

    [System.Runtime.InteropServices.GuidAttribute("06845EBA-B53E-4956-B733-262EED251771")]
    public enum enumQRCODE_SIZE
    {
        
        /// <summary>
        /// Value n names a side of 17 + 4n modules: 1 gives 21x21 and 40 gives 177x177. There is
        /// neither a 0 member nor an automatic choice.
        /// </summary>
        QRCodeSize_21x21 = 1,
        QRCodeSize_25x25 = 2,
        QRCodeSize_29x29 = 3,
        QRCodeSize_33x33 = 4,
        QRCodeSize_37x37 = 5,
        QRCodeSize_41x41 = 6,
        QRCodeSize_45x45 = 7,
        QRCodeSize_49x49 = 8,
        QRCodeSize_53x53 = 9,
        QRCodeSize_57x57 = 10,
        QRCodeSize_61x61 = 11,
        QRCodeSize_65x65 = 12,
        QRCodeSize_69x69 = 13,
        QRCodeSize_73x73 = 14,
        QRCodeSize_77x77 = 15,
        QRCodeSize_81x81 = 16,
        QRCodeSize_85x85 = 17,
        QRCodeSize_89x89 = 18,
        QRCodeSize_93x93 = 19,
        QRCodeSize_97x97 = 20,
        QRCodeSize_101x101 = 21,
        QRCodeSize_105x105 = 22,
        QRCodeSize_109x109 = 23,
        QRCodeSize_113x113 = 24,
        QRCodeSize_117x117 = 25,
        QRCodeSize_121x121 = 26,
        QRCodeSize_125x125 = 27,
        QRCodeSize_129x129 = 28,
        QRCodeSize_133x133 = 29,
        QRCodeSize_137x137 = 30,
        QRCodeSize_141x141 = 31,
        QRCodeSize_145x145 = 32,
        QRCodeSize_149x149 = 33,
        QRCodeSize_153x153 = 34,
        QRCodeSize_157x157 = 35,
        QRCodeSize_161x161 = 36,
        QRCodeSize_165x165 = 37,
        QRCodeSize_169x169 = 38,
        QRCodeSize_173x173 = 39,
        QRCodeSize_177x177 = 40,
    }

    [System.Runtime.InteropServices.GuidAttribute("882B9869-D57F-4800-B9E2-29D833C7D138")]
    public enum enumQUIET_ZONE
    {
        
        /// <summary>
        /// The zone widens as the value rises, from 0 for none to 5 for the largest.
        /// </summary>
        No_Zone = 0,
        Smallest_Zone = 1,
        Small_Zone = 2,
        Medium_Zone = 3,
        Large_Zone = 4,
        Largest_Zone = 5,
    }

    [System.Runtime.InteropServices.GuidAttribute("3884DAC8-F7D9-4963-85CA-779428D93B53")]
    public enum enumSYMBOLOGY
    {
        
        /// <summary>
        /// Values run 0 to 22 without gaps, and the two-dimensional symbologies PDF417, DataMatrix
        /// and QR_Code come last at 20 to 22.
        /// </summary>
        Code_39 = 0,
        Code_39_Extended = 1,
        Code_128_A = 2,
        Code_128_B = 3,
        Code_128_C = 4,
        Code_128_Auto = 5,
        EAN_128 = 6,
        Interleaved_2of5 = 7,
        Standard_2of5 = 8,
        Code_93 = 9,
        Code_11 = 10,
        Codabar = 11,
        MSI_Plessey = 12,
        UPC_A = 13,
        UPC_E = 14,
        EAN_13 = 15,
        EAN_8 = 16,
        IntelligentMail = 17,
        PostNet = 18,
        RoyalMail = 19,
        PDF417 = 20,
        DataMatrix = 21,
        QR_Code = 22,
    }

    [System.Runtime.InteropServices.GuidAttribute("31C3621F-2FEB-448A-9DD3-F988C652F350")]
    public enum enumUNIT_OF_MEASURE
    {
        
        /// <summary>
        /// HiMetric is 0, so a default value selects it.
        /// </summary>
        Unit_HiMetric = 0,
        Unit_Mil = 1,
        Unit_Twip = 2,
        Unit_Inch = 3,
        Unit_Millimeter = 4,
        Unit_Centimeter = 5,
        Unit_Point = 6,
    }
}
