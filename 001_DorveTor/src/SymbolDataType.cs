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
    }
}
