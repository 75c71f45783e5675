/*
 * Declares internal int enums for layer kinds, the engine path categories that the assembly
 * selector reads, and library kinds, all with explicit values.
 */
namespace Agilent.TestExecSL.Uta
{
    internal enum DV_LAYER_TYPE : int
    {
        DV_NO_LAYER_TYPE = 0,
        DV_SYSTEM_LAYER_TYPE = 1,
        DV_TESTPLAN_LAYER_TYPE = 2,
    }

    /// <summary>
    /// The engine's file-path categories that the assembly selector reads.
    /// </summary>
    internal enum CategoryType : int
    {
        /// <summary>
        /// These values start at 1, while the other two enums give 0 to a none member.
        /// </summary>
        SEARCHPATH = 1,
        DRIVERSEARCHPATH = 2,
    }

    internal enum DV_LIBRARY_TYPE : int
    {
        DV_NO_LIBRARY_TYPE = 0,
        DV_ACTION_LIBRARY_TYPE = 1,
        DV_TEST_LIBRARY_TYPE = 2,
        DV_DLL_LIBRARY_TYPE = 3,
        DV_VEE_LIBRARY_TYPE = 4,
        DV_LABVIEW_LIBRARY_TYPE = 5,
        DV_SYMTABLE_LIBRARY_TYPE = 6,
        DV_INSTDRVR_LIBRARY_TYPE = 7,
        DV_TOPOLOGY_LIBRARY_TYPE = 8,
        DV_VBA_LIBRARY_TYPE = 9,
        DV_JADE_LIBRARY_TYPE = 10,
    }

}
