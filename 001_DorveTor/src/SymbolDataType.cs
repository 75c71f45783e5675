/*
 * Names the data types a symbol can hold, then adds alias names that share those numbers, so
 * several names compare equal.
 */
namespace DorveTor
{
    /// <summary>
    /// Starts at 1, so 0 is not a valid type; CyrelinUnknown comes last, at 17.
    /// </summary>
    public enum SymbolDataType
    {
        CyreLinInt32 = 1,
        CyreLinReal64,
        CyreLinString,
        CyreLinSwitchPath,
        CyreLinInst,
        CyreLinInt32Array,
        CyreLinReal64Array,
        CyreLinWaveform,
        CyreLinStringArray,
        CyreLinObjectLifetime,
        CyreLinObjectReference,
        CyreLinComplex,
        CyreLinPoint,
        CyreLinPointArray,
        CyreLinRange,
        CyreLinRangeArray,
        CyrelinUnknown,
        // The names the programs use for these members.
        SymbolDataInt32 = CyreLinInt32, SymbolDataBoolean = CyreLinInt32, sdtInteger = CyreLinInt32,
        /// <summary>
        /// All four names map to CyreLinInt32Array, which is 6, so they are interchangeable once
        /// stored. For the same reason they cannot appear as separate case labels in one switch.
        /// </summary>
        sdtBoolBinary = CyreLinInt32Array, sdtBase2 = CyreLinInt32Array, sdtBase10 = CyreLinInt32Array, sdtBase16 = CyreLinInt32Array,
        SymbolDataReal64 = CyreLinReal64, sdtReal = CyreLinReal64,
        /// <summary>
        /// Six names share CyreLinString, which is 3. ToString on that value can yield any one of
        /// those names.
        /// </summary>
        SymbolDataString = CyreLinString, sdtString = CyreLinString, sdtAscii = CyreLinString, sdtLimitType = CyreLinString, sdtProgExpr = CyreLinString, sdtSI = CyreLinString,
        /// <summary>
        /// SymbolDataScope is CyreLinInst, 5. SymbolDataComplex and sdtComplex are both
        /// CyreLinComplex, 12.
        /// </summary>
        SymbolDataScope = CyreLinInst, SymbolDataComplex = CyreLinComplex, sdtComplex = CyreLinComplex,
        SymbolDataCyreLinPoint = CyreLinPoint, sdtPoint = CyreLinPoint, SymbolDataCyreLinPointArray = CyreLinPointArray, sdtPointArray = CyreLinPointArray,
        SymbolDataCyreLinRange = CyreLinRange, sdtRange = CyreLinRange, SymbolDataCyreLinRangeArray = CyreLinRangeArray, sdtRangeArray = CyreLinRangeArray,
        sdtUnknown = CyrelinUnknown,
    }
}
