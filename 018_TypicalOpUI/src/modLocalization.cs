/*
 * Keeps the interface texts in a static table indexed by message row and language column, fills it
 * in code, and hands texts out with a per-entry fallback to a second language. InitializeLangArray
 * writes the English, German and Spanish columns by moving the shared guLanguage field from column
 * to column as a cursor, then puts back the language the caller had set. LangLookup reads the cell
 * for the current guLanguage; when that cell is null or has no characters, it reads the same row
 * in guDefaultLanguage instead. cyrelinFormatString1, 2 and 3 then put caller values in place of
 * the %1, %2 and %3 markers through Replace_Renamed, a case-sensitive, left-to-right substitution
 * built on the 1-based Microsoft.VisualBasic string helpers. Because all state is static and
 * shared, InitializeLangArray must run and both language fields must be set before the first
 * lookup returns real text.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;

namespace TypicalOpUI
{
    /// <summary>
    /// Everything here is static, so the table and both language fields exist once per process and
    /// every caller sees the same values. Assigning a new value to guLanguage changes the column
    /// that every later LangLookup call reads, from whichever part of the program makes the call.
    /// There is no per-caller state: the enums give row and column numbers, the fields hold the
    /// table and the two language choices, and the methods fill, format and read the table.
    /// </summary>
    public static class modLocalization
    {

        /// <summary>
        /// Each language value doubles as a column index into gsLangArray, and the code casts it
        /// straight to int for that purpose, so the explicit int base and fixed numbering matter. A
        /// value must lie between 0 and MAX_LANG (5) or the array access throws
        /// IndexOutOfRangeException. Only English, German and Spanish receive text in
        /// InitializeLangArray; any other value selects a column whose cells stay null, so
        /// LangLookup falls back to guDefaultLanguage for every row.
        /// </summary>
        public enum TxSLOPUIInterfaceLanguage : int
        {
            /// <summary>
            /// Column 1. The English block assigns every row from 1 to 395, so with
            /// guDefaultLanguage set to English, a fallback read of any row named in
            /// cyrelinLangIndex lands on a cell that InitializeLangArray has written.
            /// </summary>
            English = 1,
            /// <summary>
            /// Column 2, written by the block of InitializeLangArray that starts where guLanguage
            /// is set to German and ends where it is set to Spanish.
            /// </summary>
            German = 2,
            /// <summary>
            /// Column 3, written by the last block of InitializeLangArray, just before the saved
            /// language is put back into guLanguage.
            /// </summary>
            Spanish = 3,
            /// <summary>
            /// Column 4 exists in the table but InitializeLangArray writes nothing into it. While
            /// guLanguage holds this value, every LangLookup finds a null cell, Strings.Len reports
            /// 0, and the text comes from guDefaultLanguage. Filling this column would take a block
            /// of assignments placed after a statement that sets guLanguage to this value and
            /// before the statement at the end of InitializeLangArray that restores the saved
            /// language.
            /// </summary>
            NewLanguage = 4
        }

        // ' Items of a Language Array, Each of which will contain the current language using the base 1 position in the array.
        // ' These items have a one to one coorespondence with the modLocalization suroutine
        public enum cyrelinLangIndex : int
        {
            /// <summary>
            /// Rows start at 1, so row 0 of gsLangArray is never written or read by the shown code.
            /// Every value here is the first index into the table and must stay at or below
            /// MAX_MESSAGES (400). LangLookup takes the row as a short, so a caller converts first;
            /// (short)cyrelinLangIndex.gnAbort gives 1.
            /// </summary>
            gnAbort = 1,
            gnAbort1 = 2,
            gnAborted = 3,
            gnAbortedOpMsg = 4,
            gnAbortFailed = 5,
            gnAbout = 6,
            gnAbout1 = 7,
            gnAfterTestplanUnload = 8,
            gnAll = 9,
            gnApply = 10,
            gnAttemptingAbort = 11,
            gnAttemptingContinue = 12,
            gnAttemptingExit = 13,
            gnAttemptingLoad = 14,
            gnAttemptingRun = 15,
            gnAttemptingSelectVariant = 16,
            gnAttemptingStop = 17,
            gnAuthor = 18,
            gnAutomationControl = 19,
            gnAutoPrintReport = 20,
            gnAverageFailTime = 21,
            gnAveragePassTime = 22,
            gnAverageTestTime = 23,
            gnBarCode = 24,
            gnBreakpoint = 25,
            gnBreakpointAtAllPositions = 26,
            gnBreakpointAtPosition1Param = 27,
            gnBreakpointHalt = 28,
            gnBreakPointOpMsg = 29,
            gnBuffered = 30,
            gnByCount = 31,
            gnByTimedhhmmss = 32,
            gnCancel = 33,
            gnClear = 34,
            gnClearAllHistory = 35,
            gnClearAllSerialNumbers = 36,
            gnClearReport = 37,
            gnClearReport1 = 38,
            gnClearTrace = 39,
            gnClose = 40,
            gnComment = 41,
            gnConfiguration1 = 42,
            gnContinue = 43,
            gnContinue1 = 44,
            gnContinueFailed = 45,
            gnCopyright = 46,
            gnCreationDate = 47,
            gnCurrentPosition = 48,
            gnCurrentTestName = 49,
            gnCurrentTestplan = 50,
            gnCurrentTestplanVariant = 51,
            gnCurrentVariant = 52,
            gnCurrentVariant1Param = 53,
            gnCurrentVersion = 54,
            gnData = 55,
            gnDataLogging = 56,
            gnDebug = 57,
            gnDefaultVariant = 58,
            gnDescription = 59,
            gnDescriptionStatusbar1 = 60,
            gnDevelopmentStatus = 61,
            gnDigitalIO = 62,
            gnDigitalIOPresent = 63,
            gnDisableAll = 64,
            gnDisabled = 65,
            gnDone = 66,
            gnDUT = 67,
            gnElapsedTime = 68,
            gnElapsedTimeTip = 69,
            gnEmpty = 70,
            gnEmptyOpMsg = 71,
            gnEnable = 72,
            gnEnableAll = 73,
            gnEnabled = 74,
            gnEnableStandardReports = 75,
            gnEnglish = 76,
            gnEnglishVersion = 77,
            gnEnterBarCode = 78,
            gnEnterMessage = 79,
            gnEnterNewItemValue = 80,
            gnError = 81,
            gnErrorExitOpMsg = 82,
            gnErrorNumber = 83,
            gnErrorOpMsg = 84,
            gnEventControl = 85,
            gnEvents = 86,
            gnException = 87,
            gnExceptionHalt = 88,
            gnExceptionOpMsg = 89,
            gnExceptions = 90,
            gnExecution = 91,
            gnExecutionHistory1 = 92,
            gnExecutionOptions = 93,
            gnExit = 94,
            gnExit1 = 95,
            gnExitFailed = 96,
            gnFail = 97,
            gnFailCount = 98,
            gnFailed = 99,
            gnFailed1Param = 100,
            gnFailedColon = 101,
            gnFailedOpMsg = 102,
            gnFailedTests = 103,
            gnFailedTestsinHistory = 104,
            gnFailedUUTCount = 105,
            gnFailedUUTsinhistory = 106,
            gnFailureCount = 107,
            gnFailureHandling = 108,
            gnFailures = 109,
            gnFALSE = 110,
            gnFile1 = 111,
            gnFixture = 112,
            gnFixtureID = 113,
            gnFrench = 114,
            gnGerman = 115,
            gnHaltOnFailureCount = 116,
            gnHelp1 = 117,
            /// <summary>
            /// This member and the three that follow gnHistoryLengthError break the alphabetical
            /// order of their neighbours, but only the numeric value matters. The values run from 1
            /// to 395 with no gaps or repeats, so every member owns exactly one row, whatever its
            /// place in the declaration.
            /// </summary>
            gnAgilentTechnologies = 118,
            gnHighFail = 119,
            gnHighLimit = 120,
            gnHistoryLength = 121,
            gnHistoryLengthError = 122,
            gnAgilentTechnologiesTestExecSL = 123,
            gnAgilentTechnologiesTestExecSLOperatorInterface = 124,
            gnAgilentTechnologiesTS5500System = 125,
            gnIdentify = 126,
            gnIdentifyOperator = 127,
            gnIdle = 128,
            gnIgnoreAllFailures = 129,
            gnImproperBarCodeLength = 130,
            gnImproperState = 131,
            gnIndividualTestDetail = 132,
            gnInsertReportComment = 133,
            gnItemName = 134,
            gnJudgment = 135,
            gnLanguageSelection = 136,
            gnLastFailTime = 137,
            gnLastMeasuredValue = 138,
            gnLastPassTime = 139,
            gnLastTestExecuted = 140,
            gnLastTestTime = 141,
            gnLoadFailed = 142,
            gnLoadFailedOpMsg = 143,
            gnLoadingTestplan = 144,
            gnLoadingTestplanAt = 145,
            gnLoadofUnknowntestplan = 146,
            gnLoadTestplan = 147,
            gnLoadTestplan1 = 148,
            gnLogDirectory = 149,
            gnLogIn = 150,
            gnLogin1 = 151,
            gnLogLevel = 152,
            gnLogReport = 153,
            gnLoopCount = 154,
            gnLooping = 155,
            gnLowFail = 156,
            gnLowHighRangeError = 157,
            gnLowLimit = 158,
            gnMain = 159,
            gnMeasuredValue = 160,
            gnMessageReceivedMsg = 161,
            gnMessageSendMsg = 162,
            gnModuleType = 163,
            gnMostRecentExecutionEvent = 164,
            gnName = 165,
            gnNext = 166,
            gnNo = 167,
            gnNoLogin1 = 168,
            gnNominal = 169,
            gnNone = 170,
            gnNormalizedProgressReport = 171,
            gnNotepad1 = 172,
            gnNoTestplanLoaded = 173,
            gnNotRun = 174,
            gnOK = 175,
            gnOK1 = 176,
            gnOKCancel = 177,
            gnOperator = 178,
            gnOperator1 = 179,
            /// <summary>
            /// The list is in text order, so this member sits between gnOperator1 and gnOperator2.
            /// As a result the numbered rows do not follow the operator numbers: gnOperator1 is
            /// 179, gnOperator10 is 180 and gnOperator2 is 181, and no row can be reached by adding
            /// an operator number to gnOperator1.
            /// </summary>
            gnOperator10 = 180,
            gnOperator2 = 181,
            gnOperator3 = 182,
            gnOperator4 = 183,
            gnOperator5 = 184,
            gnOperator6 = 185,
            gnOperator7 = 186,
            gnOperator8 = 187,
            gnOperator9 = 188,
            gnOperatorMessages = 189,
            gnOperatorName = 190,
            gnOrder = 191,
            gnPass = 192,
            gnPassCount = 193,
            gnPassed = 194,
            gnPassed1Param = 195,
            gnPassedColon = 196,
            gnPassedOpMsg = 197,
            gnPassedTests = 198,
            gnPassedTestsinHistory = 199,
            gnPassedUUTCount = 200,
            gnPassedUUTsinhistory = 201,
            gnPassFailStatus = 202,
            gnPassword = 203,
            gnPath = 204,
            gnPause = 205,
            gnPause1 = 206,
            gnPaused = 207,
            gnPausedAtAllPositions = 208,
            gnPausedAtPosition1Param = 209,
            gnPausedOpMsg = 210,
            gnPauseError = 211,
            gnPauseErrorOpMsg = 212,
            gnPauseOnFailureCount = 213,
            gnPercentofUUTsPassed = 214,
            gnPhone = 215,
            gnPleaseLoadTestplan = 216,
            gnPleaseScanTheNextBarCode = 217,
            gnPosition = 218,
            gnPreferences = 219,
            gnPreferences1 = 220,
            gnPressRunorStep = 221,
            gnPrint = 222,
            gnPrintReport = 223,
            gnPrintReport1 = 224,
            gnPrintTrace = 225,
            gnProgrammaticLogin = 226,
            gnProgressReport = 227,
            gnProgressReports = 228,
            gnQuotes = 229,
            gnRandomSampled = 230,
            gnRead = 231,
            gnReady = 232,
            gnReadyToTest = 233,
            gnReceivedMessage = 234,
            gnReceiveCyreLinMessage = 235,
            gnReport = 236,
            gnReportComment = 237,
            gnReportExceptions = 238,
            gnReportExceptions1 = 239,
            gnReportFailedTests1 = 240,
            gnReportMessage = 241,
            gnReportOptions = 242,
            gnReportPassedTests = 243,
            gnReports = 244,
            gnReportsandEvents = 245,
            gnResponseMessage = 246,
            gnResult = 247,
            gnRun = 248,
            gnRun1 = 249,
            gnRunAutomaticallyAfterBarCode = 250,
            gnRunCount = 251,
            gnRunFailed = 252,
            gnRunning = 253,
            gnRunningOpMsg = 254,
            gnSampleRatePerCent = 255,
            gnScan = 256,
            gnScanBarCode = 257,
            gnSelectanewVariant = 258,
            gnSelectthelanguagetobedisplayed = 259,
            gnSelectVariant = 260,
            gnSelectVariant1 = 261,
            gnSelectVariantFailed = 262,
            gnSendMessagetoCyreLin = 263,
            gnSerialBarCode = 264,
            gnSerialBarCodePresent = 265,
            gnSerialNumber = 266,
            gnSerialNumberofUUT = 267,
            gnShortDescription = 268,
            gnShowReport = 269,
            gnShowReport1 = 270,
            gnSince = 271,
            gnSince1param = 272,
            gnSinceColon = 273,
            gnSinceTip = 274,
            gnSkip = 275,
            gnSpanish = 276,
            gnSpecialLogin1 = 277,
            gnSpecificationNumber = 278,
            gnStandardLogIn1 = 279,
            gnStart = 280,
            gnStartFixture1 = 281,
            gnStartFixture2 = 282,
            gnStartFixture3 = 283,
            gnStartFixture4 = 284,
            gnStartTime = 285,
            gnStatisticsStatusbar1 = 286,
            gnStep = 287,
            gnStep1 = 288,
            gnStepAtAllPositions = 289,
            gnStepAtPosition1Param = 290,
            gnStepPause = 291,
            gnStepPauseOpMsg = 292,
            gnStop = 293,
            gnStop1 = 294,
            gnStopFailed = 295,
            gnStopped = 296,
            gnStoppedOpMsg = 297,
            gnStopTime = 298,
            gnStopTip = 299,
            gnString = 300,
            gnSuccess = 301,
            gnSymbolTables1 = 302,
            gnSystem = 303,
            gnSystemData = 304,
            gnSystemStatus = 305,
            gnTag = 306,
            gnTest = 307,
            gnTest1Param = 308,
            gnTestColon = 309,
            gnTested1param = 310,
            gnTestedColon = 311,
            gnTestedUUTCount = 312,
            gnTestEventsEnabled = 313,
            gnTestExecSL = 314,
            gnTestInfoCode = 315,
            gnTestInfoSring = 316,
            gnTesting = 317,
            gnTestingOpMsg = 318,
            gnTestIsEventGenerator = 319,
            gnTestN = 320,
            gnTestOverview = 321,
            gnTestplan1Param = 322,
            gnTestplanBarCode = 323,
            gnTestplanColon = 324,
            gnTestplanConfiguration = 325,
            gnTestplanDescription = 326,
            gnTestplanExecution = 327,
            gnTestplanExecutionHistory = 328,
            gnTestplanHalting = 329,
            gnTestplanLooping = 330,
            gnTestplanName = 331,
            gnTestplanNameTip = 332,
            gnTestplanProgress = 333,
            gnTestplanRevisionInformation = 334,
            gnTestplanRevisions1 = 335,
            gnTestplanStatus = 336,
            gnTestReportEvents = 337,
            gnTestStationID = 338,
            gnTestStatus = 339,
            gnTestStatus1 = 340,
            gnTestSummary = 341,
            gnTestTime = 342,
            gnTestTOnPositionP = 343,
            gnThroughputMultiplier = 344,
            gnTimeColon = 345,
            gnTimeout = 346,
            gnToolbar1 = 347,
            gnTools1 = 348,
            gnTotalExecutionCount = 349,
            gnTotalTested = 350,
            gnTotalTested1Param = 351,
            gnTotalTestedColon = 352,
            gnTotalTestedTip = 353,
            gnTotalTestsinHistory = 354,
            gnTTRUE = 355,
            gnCyreLinConfiguration = 356,
            gnCyreLinError = 357,
            gnCyrelinOperatorInterfaceConfiguration = 358,
            gnUnknownVariantOpmsg = 359,
            gnUnMatchedBarCode = 360,
            gnUnRecoverableException = 361,
            gnUnrecoverableExceptionOpMsg = 362,
            gnUnsuccessfulVariantSelect = 363,
            gnUpdatebyTimer = 364,
            gnUpdateDate = 365,
            gnUpdateDetail = 366,
            gnUpdateIntervalError = 367,
            gnUpdateIntervalmilliseconds = 368,
            gnUpdateParameters = 369,
            gnUserField2 = 370,
            gnUserField3 = 371,
            gnUserField4 = 372,
            gnUserMessage = 373,
            gnUserMessages = 374,
            gnUUT = 375,
            gnUUT1Param = 376,
            gnUUTColon = 377,
            gnUUTFailedTip = 378,
            gnUUTNameTip = 379,
            gnUUTPassedTip = 380,
            gnUUTRegistryError = 381,
            gnVariant = 382,
            gnVariant1Param = 383,
            gnVariantColon = 384,
            gnVariants = 385,
            gnVersion = 386,
            gnView1 = 387,
            gnWillExecute = 388,
            gnWrite = 389,
            gnYes = 390,
            gnYesOrNo = 391,
            gnYield = 392,
            gnYield1param = 393,
            gnYieldColon = 394,
            /// <summary>
            /// Highest value, 395. The table has rows up to MAX_MESSAGES (400), so rows 396 to 400
            /// are free for new members. A member above 400 would make both its assignments in
            /// InitializeLangArray and any LangLookup of it throw IndexOutOfRangeException. A new
            /// member also needs an assignment in each language block; a language block without one
            /// leaves that cell null, so LangLookup falls back to guDefaultLanguage, and it returns
            /// null if that column lacks the row too.
            /// </summary>
            gnYieldTip = 395
        }

        static string LocalSource;
        private const string ModuleName = "modLocalization";
        /// <summary>
        /// Highest usable column number. The table is created with MAX_LANG + 1 = 6 columns,
        /// numbered 0 to 5, so a language value of 6 or more throws when used as an index. Of these
        /// columns, only 1, 2 and 3 receive text from InitializeLangArray; 0, 4 and 5 stay null.
        /// </summary>
        private const short MAX_LANG = 5; // The maximum number of languages supported
        /// <summary>
        /// The table is sized from this constant: 400 texts need rows 1 to 400, which is 401 rows
        /// counting the unused row 0.
        /// </summary>
        private const short MAX_MESSAGES = 400; // The maximum number of language strings supported

        // ' Global Variables
        // ' The Current language  is stored here as an integer from 1 to n, n = maximum number supported
        public static TxSLOPUIInterfaceLanguage guLanguage;
        /// <summary>
        /// Column LangLookup reads when the current language's cell is empty. Neither this field
        /// nor guLanguage has an initializer, so both start as 0, a value that names no enum member
        /// and selects column 0, which is never written; until a caller assigns both, every lookup
        /// reads null twice and returns null. The table declared below exists once any member of
        /// the class has been used, with all 401 x 6 cells null until InitializeLangArray runs.
        /// </summary>
        public static TxSLOPUIInterfaceLanguage guDefaultLanguage;
        // ' Language Array Variables
        // ' language Strings are stored here. The first dimension index is the value of the enumerated types
        // ' prepended with cyrelinLangIndex, the second is the language number.
        public static string[,] gsLangArray = new string[MAX_MESSAGES + 1, MAX_LANG + 1];

        // ' This subroutine initializes the Language array.  Add 1 new row, and the appropriate
        // ' line of text for each language supported.
        public static void InitializeLangArray()
        {
            // guLanguage serves as the column cursor for the whole fill, because every assignment
            // below indexes with (int)guLanguage rather than a named column. Saving it here lets
            // the last statement of the method put back the language the caller had chosen, so
            // running the fill leaves later LangLookup calls reading the same column as before.
            var SaveLangIndex = guLanguage;
            // Sets the cursor to column 1. With gnAbort = 1 and English = 1, the next assignment
            // writes cell [1, 1]. Every English assignment has to stay between this statement and
            // the switch to German, because moving one past that switch would store its text in
            // the German column instead.
            guLanguage = TxSLOPUIInterfaceLanguage.English;
            // ' For each language, copy the numeric Constant to the string array  gsLangArray.
            gsLangArray[(int)cyrelinLangIndex.gnAbort, (int)guLanguage] = "Abort";

            gsLangArray[(int)cyrelinLangIndex.gnAbort, (int)guLanguage] = "Abort";

            // Row 2 holds the same word as row 1 with an ampersand in front of the first letter.
            // LangLookup returns the stored text exactly, ampersand included, so the caller's
            // choice between the two rows decides whether the ampersand is part of the string it
            // gets back.
            gsLangArray[(int)cyrelinLangIndex.gnAbort1, (int)guLanguage] = "&Abort";

            // Cell [3, 1]. The assignments follow the enum order, but that order has no effect:
            // each one names its own row, so moving lines around inside the English block changes
            // no lookup result.
            gsLangArray[(int)cyrelinLangIndex.gnAborted, (int)guLanguage] = "Aborted";

            // Rows whose names end in OpMsg hold whole sentences, while the rows beside them hold
            // short labels; the table stores both the same way and places no length limit on a
            // cell beyond that of a .NET string.
            gsLangArray[(int)cyrelinLangIndex.gnAbortedOpMsg, (int)guLanguage] = "Aborted--System Cleanup has NOT been performed";

            // Cell [5, 1]. The German and Spanish blocks assign the same row under the same enum
            // member, which is what keeps the three languages aligned: a row number means the same
            // message in every column.
            gsLangArray[(int)cyrelinLangIndex.gnAbortFailed, (int)guLanguage] = "Abort Failed";

            gsLangArray[(int)cyrelinLangIndex.gnAbout, (int)guLanguage] = "About";

            gsLangArray[(int)cyrelinLangIndex.gnAbout1, (int)guLanguage] = "&About";

            gsLangArray[(int)cyrelinLangIndex.gnAfterTestplanUnload, (int)guLanguage] = "AfterTestplanUnload";

            gsLangArray[(int)cyrelinLangIndex.gnAll, (int)guLanguage] = "All";

            gsLangArray[(int)cyrelinLangIndex.gnApply, (int)guLanguage] = "Apply";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingAbort, (int)guLanguage] = "Attempting Abort";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingContinue, (int)guLanguage] = "Attempting Continue";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingExit, (int)guLanguage] = "Attempting Exit";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingLoad, (int)guLanguage] = "Attempting Load";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingRun, (int)guLanguage] = "Attempting Run";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingSelectVariant, (int)guLanguage] = "Attempting Select Variant";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingStop, (int)guLanguage] = "Attempting Stop";

            gsLangArray[(int)cyrelinLangIndex.gnAuthor, (int)guLanguage] = "Author";

            gsLangArray[(int)cyrelinLangIndex.gnAutomationControl, (int)guLanguage] = "Automation Control";

            gsLangArray[(int)cyrelinLangIndex.gnAutoPrintReport, (int)guLanguage] = "Auto Print Report";

            gsLangArray[(int)cyrelinLangIndex.gnAverageFailTime, (int)guLanguage] = "Average Fail Time";

            gsLangArray[(int)cyrelinLangIndex.gnAveragePassTime, (int)guLanguage] = "Average Pass Time";

            gsLangArray[(int)cyrelinLangIndex.gnAverageTestTime, (int)guLanguage] = "Average Test Time";

            gsLangArray[(int)cyrelinLangIndex.gnBarCode, (int)guLanguage] = "Bar Code";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpoint, (int)guLanguage] = "Breakpoint";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtAllPositions, (int)guLanguage] = "Breakpoint at all";

            // The %1, %2 and %3 markers are filled in by cyrelinFormatString1, 2 and 3. A translation
            // must keep the same markers, or the value will not appear in that language.
            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtPosition1Param, (int)guLanguage] = "Breakpoint at %1";

            // Row 28 has no marker, so passing it through cyrelinFormatString1 returns it
            // unchanged: Replace_Renamed finds no %1, never enters its loop, and returns the input
            // string.
            gsLangArray[(int)cyrelinLangIndex.gnBreakpointHalt, (int)guLanguage] = "Breakpoint Halt";

            gsLangArray[(int)cyrelinLangIndex.gnBreakPointOpMsg, (int)guLanguage] = "A breakpoint was encountered by the program";

            gsLangArray[(int)cyrelinLangIndex.gnBuffered, (int)guLanguage] = "Buffered";

            gsLangArray[(int)cyrelinLangIndex.gnByCount, (int)guLanguage] = "By Count";

            // The parenthesised pattern is ordinary text in every language. None of the format
            // functions touch it, because it contains no %1, %2 or %3 sequence.
            gsLangArray[(int)cyrelinLangIndex.gnByTimedhhmmss, (int)guLanguage] = "By Time (d:hh:mm:ss)";

            gsLangArray[(int)cyrelinLangIndex.gnCancel, (int)guLanguage] = "Cancel";

            gsLangArray[(int)cyrelinLangIndex.gnClear, (int)guLanguage] = "Clear";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllHistory, (int)guLanguage] = "Clear All History";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllSerialNumbers, (int)guLanguage] = "Clear All Serial Numbers";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport, (int)guLanguage] = "Clear Report";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport1, (int)guLanguage] = "&Clear Report";

            gsLangArray[(int)cyrelinLangIndex.gnClearTrace, (int)guLanguage] = "Clear Trace";

            gsLangArray[(int)cyrelinLangIndex.gnClose, (int)guLanguage] = "Close";

            gsLangArray[(int)cyrelinLangIndex.gnComment, (int)guLanguage] = "Comment";

            gsLangArray[(int)cyrelinLangIndex.gnConfiguration1, (int)guLanguage] = "&Configuration";

            gsLangArray[(int)cyrelinLangIndex.gnContinue, (int)guLanguage] = "Continue";

            gsLangArray[(int)cyrelinLangIndex.gnContinue1, (int)guLanguage] = "&Continue";

            gsLangArray[(int)cyrelinLangIndex.gnContinueFailed, (int)guLanguage] = "Continue Failed";

            gsLangArray[(int)cyrelinLangIndex.gnCopyright, (int)guLanguage] = "Copyright";

            gsLangArray[(int)cyrelinLangIndex.gnCreationDate, (int)guLanguage] = "Creation Date";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentPosition, (int)guLanguage] = "Current Position";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestName, (int)guLanguage] = "Current Test Name";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplan, (int)guLanguage] = "Current Testplan";

            // Row 51 ends with a full stop while the label rows around it do not. LangLookup adds
            // and strips nothing, so the punctuation a caller receives is exactly what is stored
            // in the chosen column.
            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplanVariant, (int)guLanguage] = "The current testplan variant.";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant, (int)guLanguage] = "Current Variant";

            // Row 53 takes one value. Passing this text and "X" to cyrelinFormatString1 finds %1
            // at position 18 of the 19-character string, keeps the 17 characters before it and 19
            // - 18 - 2 + 1 = 0 characters after it, and returns "Current Variant: X".
            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant1Param, (int)guLanguage] = "Current Variant: %1";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVersion, (int)guLanguage] = "Current Version";

            gsLangArray[(int)cyrelinLangIndex.gnData, (int)guLanguage] = "Data";

            gsLangArray[(int)cyrelinLangIndex.gnDataLogging, (int)guLanguage] = "DataLogging";

            gsLangArray[(int)cyrelinLangIndex.gnDebug, (int)guLanguage] = "Debug";

            gsLangArray[(int)cyrelinLangIndex.gnDefaultVariant, (int)guLanguage] = "Default Variant";

            gsLangArray[(int)cyrelinLangIndex.gnDescription, (int)guLanguage] = "Description";

            gsLangArray[(int)cyrelinLangIndex.gnDescriptionStatusbar1, (int)guLanguage] = "&Description Statusbar";

            gsLangArray[(int)cyrelinLangIndex.gnDevelopmentStatus, (int)guLanguage] = "Development Status";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIO, (int)guLanguage] = "Digital IO";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIOPresent, (int)guLanguage] = "Digital IO Present";

            gsLangArray[(int)cyrelinLangIndex.gnDisableAll, (int)guLanguage] = "Disable All";

            gsLangArray[(int)cyrelinLangIndex.gnDisabled, (int)guLanguage] = "Disabled";

            gsLangArray[(int)cyrelinLangIndex.gnDone, (int)guLanguage] = "Done";

            gsLangArray[(int)cyrelinLangIndex.gnDUT, (int)guLanguage] = "DUT";

            gsLangArray[(int)cyrelinLangIndex.gnElapsedTime, (int)guLanguage] = "Elapsed Time";

            // Row 69 is separate from row 68 (gnElapsedTime); assigning or translating one leaves
            // the other as it is, since each is its own cell.
            gsLangArray[(int)cyrelinLangIndex.gnElapsedTimeTip, (int)guLanguage] = "Total time elapsed since start of testing";

            gsLangArray[(int)cyrelinLangIndex.gnEmpty, (int)guLanguage] = "Empty";

            // Row 71 holds two sentences in one cell. Because Replace_Renamed looks only for the
            // exact marker characters, ordinary punctuation such as the full stops here needs no
            // escaping and passes through any format call.
            gsLangArray[(int)cyrelinLangIndex.gnEmptyOpMsg, (int)guLanguage] = "No testplan is loaded. The system is empty.";

            gsLangArray[(int)cyrelinLangIndex.gnEnable, (int)guLanguage] = "Enable";

            gsLangArray[(int)cyrelinLangIndex.gnEnableAll, (int)guLanguage] = "Enable All";

            gsLangArray[(int)cyrelinLangIndex.gnEnabled, (int)guLanguage] = "Enabled";

            gsLangArray[(int)cyrelinLangIndex.gnEnableStandardReports, (int)guLanguage] = "Enable Standard Reports";

            gsLangArray[(int)cyrelinLangIndex.gnEnglish, (int)guLanguage] = "English";

            gsLangArray[(int)cyrelinLangIndex.gnEnglishVersion, (int)guLanguage] = "English Version";

            gsLangArray[(int)cyrelinLangIndex.gnEnterBarCode, (int)guLanguage] = "Enter Bar Code";

            gsLangArray[(int)cyrelinLangIndex.gnEnterMessage, (int)guLanguage] = "Enter Message";

            gsLangArray[(int)cyrelinLangIndex.gnEnterNewItemValue, (int)guLanguage] = "Enter New Item Value";

            gsLangArray[(int)cyrelinLangIndex.gnError, (int)guLanguage] = "Error";

            // Cell [82, 1]. LangLookup for row 82 with guLanguage set to English returns this text
            // directly; the fallback column is consulted only if this cell is null or empty.
            gsLangArray[(int)cyrelinLangIndex.gnErrorExitOpMsg, (int)guLanguage] = "The testplan exited with an unknown error condition";

            gsLangArray[(int)cyrelinLangIndex.gnErrorNumber, (int)guLanguage] = "Error Number";

            gsLangArray[(int)cyrelinLangIndex.gnErrorOpMsg, (int)guLanguage] = "Error Message";

            gsLangArray[(int)cyrelinLangIndex.gnEventControl, (int)guLanguage] = "Event Control";

            gsLangArray[(int)cyrelinLangIndex.gnEvents, (int)guLanguage] = "Events";

            gsLangArray[(int)cyrelinLangIndex.gnException, (int)guLanguage] = "Exception";

            gsLangArray[(int)cyrelinLangIndex.gnExceptionHalt, (int)guLanguage] = "Exception Halt";

            // Cell [89, 1]. Any text written here can be changed without touching code elsewhere,
            // since callers reach it only through the row number and LangLookup.
            gsLangArray[(int)cyrelinLangIndex.gnExceptionOpMsg, (int)guLanguage] = "An exception was encountered, and the exception sequence run";

            gsLangArray[(int)cyrelinLangIndex.gnExceptions, (int)guLanguage] = "Exceptions";

            gsLangArray[(int)cyrelinLangIndex.gnExecution, (int)guLanguage] = "Execution";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionHistory1, (int)guLanguage] = "E&xecution History";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionOptions, (int)guLanguage] = "Execution Options";

            gsLangArray[(int)cyrelinLangIndex.gnExit, (int)guLanguage] = "Exit";

            gsLangArray[(int)cyrelinLangIndex.gnExit1, (int)guLanguage] = "E&xit";

            gsLangArray[(int)cyrelinLangIndex.gnExitFailed, (int)guLanguage] = "Exit Failed";

            gsLangArray[(int)cyrelinLangIndex.gnFail, (int)guLanguage] = "Fail";

            gsLangArray[(int)cyrelinLangIndex.gnFailCount, (int)guLanguage] = "Fail Count";

            gsLangArray[(int)cyrelinLangIndex.gnFailed, (int)guLanguage] = "Failed";

            // Row 100 takes one value. With "3": the text is 10 characters, %1 is at position 9,
            // Left keeps "Failed: ", Right keeps 10 - 9 - 2 + 1 = 0 characters, giving "Failed:
            // 3". The next search starts at 8 + 1 + 1 = 10, past the end of the 9-character
            // result, so InStr returns 0 and the loop ends.
            gsLangArray[(int)cyrelinLangIndex.gnFailed1Param, (int)guLanguage] = "Failed: %1";

            // Row 101 carries no marker, so it can be shown exactly as LangLookup returns it, with
            // no format call needed.
            gsLangArray[(int)cyrelinLangIndex.gnFailedColon, (int)guLanguage] = "Failed:";

            // Cell [102, 1]. Even long sentences like this one are single cells; LangLookup
            // returns them whole, and the format functions are not involved because no marker
            // appears.
            gsLangArray[(int)cyrelinLangIndex.gnFailedOpMsg, (int)guLanguage] = "The UUT failed more than the number of failures specified in fail limit";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTests, (int)guLanguage] = "Failed Tests";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTestsinHistory, (int)guLanguage] = "Failed Tests in History";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTCount, (int)guLanguage] = "FailedUUTCount";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTsinhistory, (int)guLanguage] = "Failed UUTs in history";

            gsLangArray[(int)cyrelinLangIndex.gnFailureCount, (int)guLanguage] = "Failure Count";

            gsLangArray[(int)cyrelinLangIndex.gnFailureHandling, (int)guLanguage] = "Failure Handling";

            gsLangArray[(int)cyrelinLangIndex.gnFailures, (int)guLanguage] = "Failures";

            gsLangArray[(int)cyrelinLangIndex.gnFALSE, (int)guLanguage] = "False";

            gsLangArray[(int)cyrelinLangIndex.gnFile1, (int)guLanguage] = "&File";

            gsLangArray[(int)cyrelinLangIndex.gnFixture, (int)guLanguage] = "Fixture";

            gsLangArray[(int)cyrelinLangIndex.gnFixtureID, (int)guLanguage] = "Fixture ID";

            gsLangArray[(int)cyrelinLangIndex.gnFrench, (int)guLanguage] = "French";

            gsLangArray[(int)cyrelinLangIndex.gnGerman, (int)guLanguage] = "German";

            gsLangArray[(int)cyrelinLangIndex.gnHaltOnFailureCount, (int)guLanguage] = "Halt On Failure Count";

            gsLangArray[(int)cyrelinLangIndex.gnHelp1, (int)guLanguage] = "&Help";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologies, (int)guLanguage] = "Agilent Technologies";

            gsLangArray[(int)cyrelinLangIndex.gnHighFail, (int)guLanguage] = "High Fail";

            gsLangArray[(int)cyrelinLangIndex.gnHighLimit, (int)guLanguage] = "High Limit";

            gsLangArray[(int)cyrelinLangIndex.gnHistoryLength, (int)guLanguage] = "History Length";

            // Row 122 takes one value. With "100" the %1 pass returns "The history length must be
            // less than 100."; the full stop after the marker is kept, because Right copies every
            // character that follows the match.
            gsLangArray[(int)cyrelinLangIndex.gnHistoryLengthError, (int)guLanguage] = "The history length must be less than %1.";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSL, (int)guLanguage] = "Agilent Technologies TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSLOperatorInterface, (int)guLanguage] = "Agilent Technologies TestExec SL Operator Interface";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTS5500System, (int)guLanguage] = "Agilent Technologies TS5500 System";

            gsLangArray[(int)cyrelinLangIndex.gnIdentify, (int)guLanguage] = "Identify";

            gsLangArray[(int)cyrelinLangIndex.gnIdentifyOperator, (int)guLanguage] = "Identify Operator";

            gsLangArray[(int)cyrelinLangIndex.gnIdle, (int)guLanguage] = "Idle";

            gsLangArray[(int)cyrelinLangIndex.gnIgnoreAllFailures, (int)guLanguage] = "Ignore All Failures";

            // Row 130 takes two values in order: cyrelinFormatString2 fills %1 first, then
            // searches the result again from its first character for %2. With "A1" and "8" the
            // result is "The bar code A1 was not equal in length to 8.  Please try scanning
            // again.", with the two spaces after the full stop copied as stored.
            gsLangArray[(int)cyrelinLangIndex.gnImproperBarCodeLength, (int)guLanguage] = "The bar code %1 was not equal in length to %2.  Please try scanning again.";

            // Row 131 takes one value. A value that contains %2 would still be replaced if this
            // text were passed through cyrelinFormatString2, because the %2 pass scans the whole
            // string produced by the %1 pass, inserted text included.
            gsLangArray[(int)cyrelinLangIndex.gnImproperState, (int)guLanguage] = "Improper state detected for this command.  The state is %1";

            gsLangArray[(int)cyrelinLangIndex.gnIndividualTestDetail, (int)guLanguage] = "Individual Test Detail";

            gsLangArray[(int)cyrelinLangIndex.gnInsertReportComment, (int)guLanguage] = "Insert &Report Comment";

            gsLangArray[(int)cyrelinLangIndex.gnItemName, (int)guLanguage] = "Item Name";

            gsLangArray[(int)cyrelinLangIndex.gnJudgment, (int)guLanguage] = "Judgment";

            gsLangArray[(int)cyrelinLangIndex.gnLanguageSelection, (int)guLanguage] = "Language Selection";

            gsLangArray[(int)cyrelinLangIndex.gnLastFailTime, (int)guLanguage] = "Last Fail Time";

            gsLangArray[(int)cyrelinLangIndex.gnLastMeasuredValue, (int)guLanguage] = "Last Measured Value";

            gsLangArray[(int)cyrelinLangIndex.gnLastPassTime, (int)guLanguage] = "Last Pass Time";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestExecuted, (int)guLanguage] = "Last Test Executed";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestTime, (int)guLanguage] = "Last Test Time";

            gsLangArray[(int)cyrelinLangIndex.gnLoadFailed, (int)guLanguage] = "Load FAILED";

            // Row 143 takes one value. In the German and Spanish columns the same row places the
            // %1 marker at a different point in the sentence, which works because Replace_Renamed
            // finds the marker by searching, not by a fixed position.
            gsLangArray[(int)cyrelinLangIndex.gnLoadFailedOpMsg, (int)guLanguage] = "The load of a testplan at %1 failed.";

            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplan, (int)guLanguage] = "Loading Testplan";

            // Row 145 is row 144 with a location marker added; the German and Spanish columns keep
            // the same pair, so either row can be chosen in any language and still give the same
            // kind of text.
            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplanAt, (int)guLanguage] = "Loading Testplan at %1";

            // Row 146 is one of the longest English texts and takes one value through
            // cyrelinFormatString1. Its German and Spanish cells also carry exactly one %1, so the
            // same call fills all three languages.
            gsLangArray[(int)cyrelinLangIndex.gnLoadofUnknowntestplan, (int)guLanguage] = "The testplan at %1 was loaded.  This testplan path is not in the Testplan Registry as configured in the txtexcsl.ini file";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan, (int)guLanguage] = "Load Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan1, (int)guLanguage] = "&Load Testplan...";

            gsLangArray[(int)cyrelinLangIndex.gnLogDirectory, (int)guLanguage] = "Log Directory";

            gsLangArray[(int)cyrelinLangIndex.gnLogIn, (int)guLanguage] = "LogIn";

            gsLangArray[(int)cyrelinLangIndex.gnLogin1, (int)guLanguage] = "Lo&gin";

            gsLangArray[(int)cyrelinLangIndex.gnLogLevel, (int)guLanguage] = "Log Level";

            gsLangArray[(int)cyrelinLangIndex.gnLogReport, (int)guLanguage] = "Log Report";

            gsLangArray[(int)cyrelinLangIndex.gnLoopCount, (int)guLanguage] = "Loop Count";

            gsLangArray[(int)cyrelinLangIndex.gnLooping, (int)guLanguage] = "Looping";

            gsLangArray[(int)cyrelinLangIndex.gnLowFail, (int)guLanguage] = "Low Fail";

            // Row 157 takes two values. With "1" and "10", cyrelinFormatString2 first produces
            // "The value must be between 1 and %2.", then replaces %2, giving "The value must be
            // between 1 and 10.".
            gsLangArray[(int)cyrelinLangIndex.gnLowHighRangeError, (int)guLanguage] = "The value must be between %1 and %2.";

            gsLangArray[(int)cyrelinLangIndex.gnLowLimit, (int)guLanguage] = "Low Limit";

            gsLangArray[(int)cyrelinLangIndex.gnMain, (int)guLanguage] = "Main";

            gsLangArray[(int)cyrelinLangIndex.gnMeasuredValue, (int)guLanguage] = "Measured Value";

            gsLangArray[(int)cyrelinLangIndex.gnMessageReceivedMsg, (int)guLanguage] = "The following message has been received from CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnMessageSendMsg, (int)guLanguage] = "The following message will be sent to CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnModuleType, (int)guLanguage] = "Module Type";

            gsLangArray[(int)cyrelinLangIndex.gnMostRecentExecutionEvent, (int)guLanguage] = "Most Recent Execution Event";

            gsLangArray[(int)cyrelinLangIndex.gnName, (int)guLanguage] = "Name";

            gsLangArray[(int)cyrelinLangIndex.gnNext, (int)guLanguage] = "Next";

            gsLangArray[(int)cyrelinLangIndex.gnNo, (int)guLanguage] = "No";

            gsLangArray[(int)cyrelinLangIndex.gnNoLogin1, (int)guLanguage] = "&No Login";

            gsLangArray[(int)cyrelinLangIndex.gnNominal, (int)guLanguage] = "Nominal";

            gsLangArray[(int)cyrelinLangIndex.gnNone, (int)guLanguage] = "None";

            gsLangArray[(int)cyrelinLangIndex.gnNormalizedProgressReport, (int)guLanguage] = "Normalized Progress Report";

            gsLangArray[(int)cyrelinLangIndex.gnNotepad1, (int)guLanguage] = "&Notepad";

            gsLangArray[(int)cyrelinLangIndex.gnNoTestplanLoaded, (int)guLanguage] = "No Testplan Loaded";

            gsLangArray[(int)cyrelinLangIndex.gnNotRun, (int)guLanguage] = "Not run";

            gsLangArray[(int)cyrelinLangIndex.gnOK, (int)guLanguage] = "OK";

            gsLangArray[(int)cyrelinLangIndex.gnOK1, (int)guLanguage] = "&OK";

            gsLangArray[(int)cyrelinLangIndex.gnOKCancel, (int)guLanguage] = "OK Cancel";

            gsLangArray[(int)cyrelinLangIndex.gnOperator, (int)guLanguage] = "Operator";

            // Rows 179 to 188 hold ten numbered labels, but their row order follows text order:
            // gnOperator10 is row 180 and gnOperator2 is row 181, so the rows cannot be reached by
            // adding an offset to gnOperator1.
            gsLangArray[(int)cyrelinLangIndex.gnOperator1, (int)guLanguage] = "Operator &1";

            // In this row the ampersand sits before the second digit rather than the first, unlike
            // the single-digit rows around it. LangLookup returns the text as stored, so the
            // ampersand's place is whatever is written here.
            gsLangArray[(int)cyrelinLangIndex.gnOperator10, (int)guLanguage] = "Operator 1&0";

            gsLangArray[(int)cyrelinLangIndex.gnOperator2, (int)guLanguage] = "Operator &2";

            gsLangArray[(int)cyrelinLangIndex.gnOperator3, (int)guLanguage] = "Operator &3";

            gsLangArray[(int)cyrelinLangIndex.gnOperator4, (int)guLanguage] = "Operator &4";

            gsLangArray[(int)cyrelinLangIndex.gnOperator5, (int)guLanguage] = "Operator &5";

            gsLangArray[(int)cyrelinLangIndex.gnOperator6, (int)guLanguage] = "Operator &6";

            gsLangArray[(int)cyrelinLangIndex.gnOperator7, (int)guLanguage] = "Operator &7";

            gsLangArray[(int)cyrelinLangIndex.gnOperator8, (int)guLanguage] = "Operator &8";

            gsLangArray[(int)cyrelinLangIndex.gnOperator9, (int)guLanguage] = "Operator &9";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorMessages, (int)guLanguage] = "Operator Messages";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorName, (int)guLanguage] = "Operator Name";

            gsLangArray[(int)cyrelinLangIndex.gnOrder, (int)guLanguage] = "Order";

            gsLangArray[(int)cyrelinLangIndex.gnPass, (int)guLanguage] = "Pass";

            gsLangArray[(int)cyrelinLangIndex.gnPassCount, (int)guLanguage] = "Pass Count";

            gsLangArray[(int)cyrelinLangIndex.gnPassed, (int)guLanguage] = "Passed";

            // Row 195 has two spaces after the colon. Replace_Renamed keeps everything to the left
            // of the marker, so with "5" the result is "Passed:  5" with both spaces intact.
            gsLangArray[(int)cyrelinLangIndex.gnPassed1Param, (int)guLanguage] = "Passed:  %1";

            gsLangArray[(int)cyrelinLangIndex.gnPassedColon, (int)guLanguage] = "Passed:";

            gsLangArray[(int)cyrelinLangIndex.gnPassedOpMsg, (int)guLanguage] = "The UUT passed !";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTests, (int)guLanguage] = "Passed Tests";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTestsinHistory, (int)guLanguage] = "Passed Tests in History";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTCount, (int)guLanguage] = "Passed UUT Count";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTsinhistory, (int)guLanguage] = "Passed UUTs in history";

            gsLangArray[(int)cyrelinLangIndex.gnPassFailStatus, (int)guLanguage] = "Pass Fail Status";

            gsLangArray[(int)cyrelinLangIndex.gnPassword, (int)guLanguage] = "Password";

            gsLangArray[(int)cyrelinLangIndex.gnPath, (int)guLanguage] = "Path";

            gsLangArray[(int)cyrelinLangIndex.gnPause, (int)guLanguage] = "Pause";

            gsLangArray[(int)cyrelinLangIndex.gnPause1, (int)guLanguage] = "&Pause";

            gsLangArray[(int)cyrelinLangIndex.gnPaused, (int)guLanguage] = "Paused";

            gsLangArray[(int)cyrelinLangIndex.gnPausedAtAllPositions, (int)guLanguage] = "Paused at all";

            // Row 209 takes one value. Its German and Spanish cells also carry one %1, so
            // cyrelinFormatString1 fills the text the same way in all three languages.
            gsLangArray[(int)cyrelinLangIndex.gnPausedAtPosition1Param, (int)guLanguage] = "Pause at %1";

            gsLangArray[(int)cyrelinLangIndex.gnPausedOpMsg, (int)guLanguage] = "A pause was received by the testplan";

            gsLangArray[(int)cyrelinLangIndex.gnPauseError, (int)guLanguage] = "Pause Error";

            gsLangArray[(int)cyrelinLangIndex.gnPauseErrorOpMsg, (int)guLanguage] = "The testplan is paused, for reasons unknown";

            gsLangArray[(int)cyrelinLangIndex.gnPauseOnFailureCount, (int)guLanguage] = "Pause On Failure Count";

            gsLangArray[(int)cyrelinLangIndex.gnPercentofUUTsPassed, (int)guLanguage] = "The percent of UUTs tested that have passed.";

            gsLangArray[(int)cyrelinLangIndex.gnPhone, (int)guLanguage] = "Phone";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseLoadTestplan, (int)guLanguage] = "Please Load Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseScanTheNextBarCode, (int)guLanguage] = "Please scan the next barcode.";

            gsLangArray[(int)cyrelinLangIndex.gnPosition, (int)guLanguage] = "Position";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences, (int)guLanguage] = "Preferences";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences1, (int)guLanguage] = "&Preferences";

            gsLangArray[(int)cyrelinLangIndex.gnPressRunorStep, (int)guLanguage] = "Press Run or Step";

            gsLangArray[(int)cyrelinLangIndex.gnPrint, (int)guLanguage] = "Print";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport, (int)guLanguage] = "Print Report";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport1, (int)guLanguage] = "&Print Report";

            gsLangArray[(int)cyrelinLangIndex.gnPrintTrace, (int)guLanguage] = "Print Trace";

            gsLangArray[(int)cyrelinLangIndex.gnProgrammaticLogin, (int)guLanguage] = "Programmatic  Login";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReport, (int)guLanguage] = "Progress Report";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReports, (int)guLanguage] = "Progress Reports";

            gsLangArray[(int)cyrelinLangIndex.gnQuotes, (int)guLanguage] = "";

            gsLangArray[(int)cyrelinLangIndex.gnRandomSampled, (int)guLanguage] = "Random Sampled";

            gsLangArray[(int)cyrelinLangIndex.gnRead, (int)guLanguage] = "Read";

            gsLangArray[(int)cyrelinLangIndex.gnReady, (int)guLanguage] = "Ready";

            gsLangArray[(int)cyrelinLangIndex.gnReadyToTest, (int)guLanguage] = "Ready to Test";

            gsLangArray[(int)cyrelinLangIndex.gnReceivedMessage, (int)guLanguage] = "Received Message";

            gsLangArray[(int)cyrelinLangIndex.gnReceiveCyreLinMessage, (int)guLanguage] = "The following message was received from CyreLin:";

            gsLangArray[(int)cyrelinLangIndex.gnReport, (int)guLanguage] = "Report";

            gsLangArray[(int)cyrelinLangIndex.gnReportComment, (int)guLanguage] = "Report Comment";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions, (int)guLanguage] = "Report Exceptions";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions1, (int)guLanguage] = "Report &Exceptions";

            gsLangArray[(int)cyrelinLangIndex.gnReportFailedTests1, (int)guLanguage] = "Report &Failed Tests";

            gsLangArray[(int)cyrelinLangIndex.gnReportMessage, (int)guLanguage] = "Report Message";

            gsLangArray[(int)cyrelinLangIndex.gnReportOptions, (int)guLanguage] = "Report Options";

            gsLangArray[(int)cyrelinLangIndex.gnReportPassedTests, (int)guLanguage] = "Report &Passed Tests";

            gsLangArray[(int)cyrelinLangIndex.gnReports, (int)guLanguage] = "Reports";

            gsLangArray[(int)cyrelinLangIndex.gnReportsandEvents, (int)guLanguage] = "Reports and Events";

            gsLangArray[(int)cyrelinLangIndex.gnResponseMessage, (int)guLanguage] = "Response Message";

            gsLangArray[(int)cyrelinLangIndex.gnResult, (int)guLanguage] = "Result";

            gsLangArray[(int)cyrelinLangIndex.gnRun, (int)guLanguage] = "Run";

            gsLangArray[(int)cyrelinLangIndex.gnRun1, (int)guLanguage] = "&Run";

            gsLangArray[(int)cyrelinLangIndex.gnRunAutomaticallyAfterBarCode, (int)guLanguage] = "Run Automatically After Bar Code";

            gsLangArray[(int)cyrelinLangIndex.gnRunCount, (int)guLanguage] = "Run Count";

            gsLangArray[(int)cyrelinLangIndex.gnRunFailed, (int)guLanguage] = "Run Failed";

            gsLangArray[(int)cyrelinLangIndex.gnRunning, (int)guLanguage] = "Running";

            gsLangArray[(int)cyrelinLangIndex.gnRunningOpMsg, (int)guLanguage] = "The System is running";

            // Row 255 contains a bare percent sign. The format functions search only for the
            // two-character sequences %1, %2 and %3, so "(%)" passes through every format call
            // unchanged.
            gsLangArray[(int)cyrelinLangIndex.gnSampleRatePerCent, (int)guLanguage] = "Sample Rate (%)";

            gsLangArray[(int)cyrelinLangIndex.gnScan, (int)guLanguage] = "Scan";

            gsLangArray[(int)cyrelinLangIndex.gnScanBarCode, (int)guLanguage] = "Scan Bar Code";

            gsLangArray[(int)cyrelinLangIndex.gnSelectanewVariant, (int)guLanguage] = "Select a new Variant";

            gsLangArray[(int)cyrelinLangIndex.gnSelectthelanguagetobedisplayed, (int)guLanguage] = "Select the language to be displayed";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant, (int)guLanguage] = "Select Variant";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant1, (int)guLanguage] = "Select &Variant...";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariantFailed, (int)guLanguage] = "Select Variant Failed";

            gsLangArray[(int)cyrelinLangIndex.gnSendMessagetoCyreLin, (int)guLanguage] = "The following message will be sent to CyreLin:";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCode, (int)guLanguage] = "Serial Bar Code";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCodePresent, (int)guLanguage] = "Serial Bar Code Present";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumber, (int)guLanguage] = "Serial Number";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumberofUUT, (int)guLanguage] = "Serial number of UUT";

            gsLangArray[(int)cyrelinLangIndex.gnShortDescription, (int)guLanguage] = "Short Description";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport, (int)guLanguage] = "Show Report";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport1, (int)guLanguage] = "Sho&w Report";

            gsLangArray[(int)cyrelinLangIndex.gnSince, (int)guLanguage] = "Since";

            // Row 272 takes one value. Tracing "Since: %1" with a 10-character value: %1 is at
            // position 8, Left keeps 7 characters, Right keeps 9 - 8 - 2 + 1 = 0, and the next
            // search starts at 7 + 10 + 1 = 18, past the end of the 17-character result, so the
            // loop stops.
            gsLangArray[(int)cyrelinLangIndex.gnSince1param, (int)guLanguage] = "Since: %1";

            gsLangArray[(int)cyrelinLangIndex.gnSinceColon, (int)guLanguage] = "Since:";

            gsLangArray[(int)cyrelinLangIndex.gnSinceTip, (int)guLanguage] = "The date and time of the last reset of this data";

            gsLangArray[(int)cyrelinLangIndex.gnSkip, (int)guLanguage] = "Skip";

            gsLangArray[(int)cyrelinLangIndex.gnSpanish, (int)guLanguage] = "Spanish";

            gsLangArray[(int)cyrelinLangIndex.gnSpecialLogin1, (int)guLanguage] = "Spe&cial Login";

            gsLangArray[(int)cyrelinLangIndex.gnSpecificationNumber, (int)guLanguage] = "Specification Number";

            gsLangArray[(int)cyrelinLangIndex.gnStandardLogIn1, (int)guLanguage] = "Standard Log &In";

            gsLangArray[(int)cyrelinLangIndex.gnStart, (int)guLanguage] = "Start";

            // Rows 281 to 284 differ only in the trailing digit. That digit is literal text, not a
            // marker, so each fixture has its own row and no format call is involved in choosing
            // among them.
            gsLangArray[(int)cyrelinLangIndex.gnStartFixture1, (int)guLanguage] = "Starts a Test Executive for Fixture 1";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture2, (int)guLanguage] = "Starts a Test Executive for Fixture 2";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture3, (int)guLanguage] = "Starts a Test Executive for Fixture 3";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture4, (int)guLanguage] = "Starts a Test Executive for Fixture 4";

            gsLangArray[(int)cyrelinLangIndex.gnStartTime, (int)guLanguage] = "Start Time";

            gsLangArray[(int)cyrelinLangIndex.gnStatisticsStatusbar1, (int)guLanguage] = "&Statistics Statusbar";

            gsLangArray[(int)cyrelinLangIndex.gnStep, (int)guLanguage] = "Step";

            gsLangArray[(int)cyrelinLangIndex.gnStep1, (int)guLanguage] = "St&ep";

            gsLangArray[(int)cyrelinLangIndex.gnStepAtAllPositions, (int)guLanguage] = "Step at all";

            gsLangArray[(int)cyrelinLangIndex.gnStepAtPosition1Param, (int)guLanguage] = "Step at %1";

            gsLangArray[(int)cyrelinLangIndex.gnStepPause, (int)guLanguage] = "Step Pause";

            gsLangArray[(int)cyrelinLangIndex.gnStepPauseOpMsg, (int)guLanguage] = "The system is paused because of stepping";

            gsLangArray[(int)cyrelinLangIndex.gnStop, (int)guLanguage] = "Stop";

            gsLangArray[(int)cyrelinLangIndex.gnStop1, (int)guLanguage] = "&Stop";

            gsLangArray[(int)cyrelinLangIndex.gnStopFailed, (int)guLanguage] = "Stop Failed";

            gsLangArray[(int)cyrelinLangIndex.gnStopped, (int)guLanguage] = "Stopped";

            gsLangArray[(int)cyrelinLangIndex.gnStoppedOpMsg, (int)guLanguage] = "The testplan was stopped";

            gsLangArray[(int)cyrelinLangIndex.gnStopTime, (int)guLanguage] = "Stop Time";

            gsLangArray[(int)cyrelinLangIndex.gnStopTip, (int)guLanguage] = "Stops the Operator Interface Program";

            gsLangArray[(int)cyrelinLangIndex.gnString, (int)guLanguage] = "String";

            gsLangArray[(int)cyrelinLangIndex.gnSuccess, (int)guLanguage] = "Success";

            gsLangArray[(int)cyrelinLangIndex.gnSymbolTables1, (int)guLanguage] = "S&ymbol Tables";

            gsLangArray[(int)cyrelinLangIndex.gnSystem, (int)guLanguage] = "System";

            gsLangArray[(int)cyrelinLangIndex.gnSystemData, (int)guLanguage] = "System Data";

            gsLangArray[(int)cyrelinLangIndex.gnSystemStatus, (int)guLanguage] = "System Status";

            gsLangArray[(int)cyrelinLangIndex.gnTag, (int)guLanguage] = "Tag";

            gsLangArray[(int)cyrelinLangIndex.gnTest, (int)guLanguage] = "Test";

            // Row 308 and row 320 (gnTestN) hold the same English text, but they are separate
            // cells: changing one leaves the other alone. The German and Spanish blocks also
            // assign both rows.
            gsLangArray[(int)cyrelinLangIndex.gnTest1Param, (int)guLanguage] = "Test: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestColon, (int)guLanguage] = "Test:";

            gsLangArray[(int)cyrelinLangIndex.gnTested1param, (int)guLanguage] = "Tested: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestedColon, (int)guLanguage] = "Tested:";

            gsLangArray[(int)cyrelinLangIndex.gnTestedUUTCount, (int)guLanguage] = "Tested UUT Count";

            gsLangArray[(int)cyrelinLangIndex.gnTestEventsEnabled, (int)guLanguage] = "Test Events Enabled";

            gsLangArray[(int)cyrelinLangIndex.gnTestExecSL, (int)guLanguage] = "TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoCode, (int)guLanguage] = "Test Info Code";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoSring, (int)guLanguage] = "TestInfoSring";

            gsLangArray[(int)cyrelinLangIndex.gnTesting, (int)guLanguage] = "Testing";

            gsLangArray[(int)cyrelinLangIndex.gnTestingOpMsg, (int)guLanguage] = "The system is testing";

            gsLangArray[(int)cyrelinLangIndex.gnTestIsEventGenerator, (int)guLanguage] = "TestIs...Event Generator";

            gsLangArray[(int)cyrelinLangIndex.gnTestN, (int)guLanguage] = "Test: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestOverview, (int)guLanguage] = "Test Overview";

            // Row 322 takes one value. If cyrelinFormatString1 receives null as the value, the C#
            // + operator treats it as empty and Strings.Len gives 0 for it, so the result is
            // "Testplan: " with the marker simply removed.
            gsLangArray[(int)cyrelinLangIndex.gnTestplan1Param, (int)guLanguage] = "Testplan: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanBarCode, (int)guLanguage] = "Testplan Barcode";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanColon, (int)guLanguage] = "Testplan:";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanConfiguration, (int)guLanguage] = "Testplan Configuration";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanDescription, (int)guLanguage] = "Testplan Description";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecution, (int)guLanguage] = "Testplan Execution";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecutionHistory, (int)guLanguage] = "Testplan Execution History";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanHalting, (int)guLanguage] = "Testplan Halting";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanLooping, (int)guLanguage] = "Testplan Looping";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanName, (int)guLanguage] = "Testplan Name";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanNameTip, (int)guLanguage] = "The name of the loaded testplan";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanProgress, (int)guLanguage] = "Testplan Progress";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisionInformation, (int)guLanguage] = "Testplan Revision Information";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisions1, (int)guLanguage] = "Testplan &Revisions";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanStatus, (int)guLanguage] = "Testplan Status";

            gsLangArray[(int)cyrelinLangIndex.gnTestReportEvents, (int)guLanguage] = "Test Report Events";

            gsLangArray[(int)cyrelinLangIndex.gnTestStationID, (int)guLanguage] = "TestStationID";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus, (int)guLanguage] = "Test Status";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus1, (int)guLanguage] = "&Test Status";

            gsLangArray[(int)cyrelinLangIndex.gnTestSummary, (int)guLanguage] = "Test Summary";

            gsLangArray[(int)cyrelinLangIndex.gnTestTime, (int)guLanguage] = "Test Time";

            // This text takes two values, so it has to be filled with cyrelinFormatString2. Filling
            // it with cyrelinFormatString1 would leave the literal "%2" on screen.
            gsLangArray[(int)cyrelinLangIndex.gnTestTOnPositionP, (int)guLanguage] = "Test: %1 at %2";

            gsLangArray[(int)cyrelinLangIndex.gnThroughputMultiplier, (int)guLanguage] = "Throughput Multiplier";

            gsLangArray[(int)cyrelinLangIndex.gnTimeColon, (int)guLanguage] = "Time:";

            gsLangArray[(int)cyrelinLangIndex.gnTimeout, (int)guLanguage] = "Time Out";

            gsLangArray[(int)cyrelinLangIndex.gnToolbar1, (int)guLanguage] = "Tool&bar";

            gsLangArray[(int)cyrelinLangIndex.gnTools1, (int)guLanguage] = "&Tools";

            gsLangArray[(int)cyrelinLangIndex.gnTotalExecutionCount, (int)guLanguage] = "Total Execution Count";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTested, (int)guLanguage] = "Total Tested";

            // Row 351 takes one value. The count shown is whatever string the caller passes in,
            // since the format functions only insert text and do no number formatting of their
            // own.
            gsLangArray[(int)cyrelinLangIndex.gnTotalTested1Param, (int)guLanguage] = "Total Tested: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedColon, (int)guLanguage] = "Total Tested:";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedTip, (int)guLanguage] = "The total number of UUTs tested.";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestsinHistory, (int)guLanguage] = "Total Tests in History";

            // Cell [355, 1]. The labels for true and false are ordinary rows; nothing in this
            // class converts Boolean values to them, so a caller picks row 355 or row 110 itself.
            gsLangArray[(int)cyrelinLangIndex.gnTTRUE, (int)guLanguage] = "True";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinConfiguration, (int)guLanguage] = "CyreLin Configuration";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinError, (int)guLanguage] = "CyreLin Error";

            gsLangArray[(int)cyrelinLangIndex.gnCyrelinOperatorInterfaceConfiguration, (int)guLanguage] = "CyreLin Operator Interface Configuration";

            gsLangArray[(int)cyrelinLangIndex.gnUnknownVariantOpmsg, (int)guLanguage] = "Unknown Variant";

            // Row 360 is a whole sentence with no marker, so LangLookup's result can be shown as
            // is.
            gsLangArray[(int)cyrelinLangIndex.gnUnMatchedBarCode, (int)guLanguage] = "A barcode was read, but there was no entry found in the UUT Registry that matched it.";

            gsLangArray[(int)cyrelinLangIndex.gnUnRecoverableException, (int)guLanguage] = "UnRecoverableException";

            gsLangArray[(int)cyrelinLangIndex.gnUnrecoverableExceptionOpMsg, (int)guLanguage] = "An exception was encountered, and no recovery was possible";

            // Row 363 takes one value, placed early in the sentence. With "B",
            // cyrelinFormatString1 gives "The variant B was NOT successfully selected".
            gsLangArray[(int)cyrelinLangIndex.gnUnsuccessfulVariantSelect, (int)guLanguage] = "The variant %1 was NOT successfully selected";

            gsLangArray[(int)cyrelinLangIndex.gnUpdatebyTimer, (int)guLanguage] = "Update by Timer";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDate, (int)guLanguage] = "Update Date";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDetail, (int)guLanguage] = "Update Detail";

            // Row 367 takes two values. Swapping the arguments to cyrelinFormatString2 swaps them
            // in the output, because %1 always receives InsertString1 and %2 always receives
            // InsertString2, whatever their numeric meaning.
            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalError, (int)guLanguage] = "The update interval must be between %1 and %2.";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalmilliseconds, (int)guLanguage] = "Update Intervale (milliseconds)";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateParameters, (int)guLanguage] = "UpDate Parameters";

            gsLangArray[(int)cyrelinLangIndex.gnUserField2, (int)guLanguage] = "User Field  2";

            gsLangArray[(int)cyrelinLangIndex.gnUserField3, (int)guLanguage] = "User Field 3";

            gsLangArray[(int)cyrelinLangIndex.gnUserField4, (int)guLanguage] = "User Field 4";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessage, (int)guLanguage] = "User Message";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessages, (int)guLanguage] = "User Messages";

            gsLangArray[(int)cyrelinLangIndex.gnUUT, (int)guLanguage] = "UUT";

            // Row 376 takes one value. The German and Spanish cells for this row also hold one %1,
            // so the same call works for all three languages.
            gsLangArray[(int)cyrelinLangIndex.gnUUT1Param, (int)guLanguage] = "UUT: %1";

            gsLangArray[(int)cyrelinLangIndex.gnUUTColon, (int)guLanguage] = "UUT:";

            gsLangArray[(int)cyrelinLangIndex.gnUUTFailedTip, (int)guLanguage] = "The number of UUTs that have failed.";

            gsLangArray[(int)cyrelinLangIndex.gnUUTNameTip, (int)guLanguage] = "The name of the UUT";

            gsLangArray[(int)cyrelinLangIndex.gnUUTPassedTip, (int)guLanguage] = "The number of UUTs that have passed.";

            // Row 381 is the longest English entry and takes one value. Replace_Renamed handles
            // any insert length: with a value of n characters, the result is this text with its
            // two marker characters replaced by those n characters.
            gsLangArray[(int)cyrelinLangIndex.gnUUTRegistryError, (int)guLanguage] = "Could not find the bar code %1 in the RegisteredUUTs collection.  Try reading the bar code again.  If this is a repetitive problem, check to make sure that the barcode value is entered in the UUT Reg section of the tstexcls.ini file";

            gsLangArray[(int)cyrelinLangIndex.gnVariant, (int)guLanguage] = "Variant";

            gsLangArray[(int)cyrelinLangIndex.gnVariant1Param, (int)guLanguage] = "Variant: %1";

            gsLangArray[(int)cyrelinLangIndex.gnVariantColon, (int)guLanguage] = "Variant:";

            gsLangArray[(int)cyrelinLangIndex.gnVariants, (int)guLanguage] = "Variants";

            gsLangArray[(int)cyrelinLangIndex.gnVersion, (int)guLanguage] = "Version";

            gsLangArray[(int)cyrelinLangIndex.gnView1, (int)guLanguage] = "&View";

            gsLangArray[(int)cyrelinLangIndex.gnWillExecute, (int)guLanguage] = "Will Execute";

            gsLangArray[(int)cyrelinLangIndex.gnWrite, (int)guLanguage] = "Write";

            gsLangArray[(int)cyrelinLangIndex.gnYes, (int)guLanguage] = "Yes";

            gsLangArray[(int)cyrelinLangIndex.gnYesOrNo, (int)guLanguage] = "Yes or No";

            gsLangArray[(int)cyrelinLangIndex.gnYield, (int)guLanguage] = "Yield";

            // Row 393 has two spaces between the colon and the marker; they survive formatting the
            // same way as in row 195, because Left keeps everything before the match.
            gsLangArray[(int)cyrelinLangIndex.gnYield1param, (int)guLanguage] = "Yield:  %1";

            gsLangArray[(int)cyrelinLangIndex.gnYieldColon, (int)guLanguage] = "Yield:";

            // Last English assignment, cell [395, 1]. A row left unassigned in this block would
            // stay null in column 1, and if English were also guDefaultLanguage, LangLookup would
            // have nothing to fall back to for that row.
            gsLangArray[(int)cyrelinLangIndex.gnYieldTip, (int)guLanguage] = "The simple yield in this session";
            // Moves the cursor to column 2. From here to the next switch, every assignment lands
            // in the German column; statement order alone places each text in its column, since
            // the assignments never name a language directly.
            guLanguage = TxSLOPUIInterfaceLanguage.German;

            // Cell [1, 2]. With guLanguage set to German, LangLookup with StringID 1 returns this
            // text; if this cell held nothing, it would return cell [1, guDefaultLanguage]
            // instead.
            gsLangArray[(int)cyrelinLangIndex.gnAbort, (int)guLanguage] = "Abbruch";

            gsLangArray[(int)cyrelinLangIndex.gnAbort1, (int)guLanguage] = "&Abbruch";

            gsLangArray[(int)cyrelinLangIndex.gnAborted, (int)guLanguage] = "Abgebrochen";

            gsLangArray[(int)cyrelinLangIndex.gnAbortedOpMsg, (int)guLanguage] = "Abgebrochen--Systemaufraumen noch NICH asugefuehrt";

            gsLangArray[(int)cyrelinLangIndex.gnAbortFailed, (int)guLanguage] = "Abbruch durchgefallen";

            // C# strings hold UTF-16 characters, so umlauts and accented letters count as one
            // character each for Strings.Len, Left and Right; the position arithmetic in
            // Replace_Renamed works on them the same as on plain letters.
            gsLangArray[(int)cyrelinLangIndex.gnAbout, (int)guLanguage] = "Über";

            gsLangArray[(int)cyrelinLangIndex.gnAbout1, (int)guLanguage] = "&Über";

            // Cell [8, 2]. Every German assignment indexes with the same expression as its English
            // counterpart, so the row number here is 8, matching the English cell [8, 1].
            gsLangArray[(int)cyrelinLangIndex.gnAfterTestplanUnload, (int)guLanguage] = "NachdemPrüfplanUnladen";

            gsLangArray[(int)cyrelinLangIndex.gnAll, (int)guLanguage] = "Alle";

            gsLangArray[(int)cyrelinLangIndex.gnApply, (int)guLanguage] = "Anwenden";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingAbort, (int)guLanguage] = "Vesuchen abzubrechen";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingContinue, (int)guLanguage] = "Versuchen fortzusetzen";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingExit, (int)guLanguage] = "Versuchen auszugehen";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingLoad, (int)guLanguage] = "Versuchen zu laden";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingRun, (int)guLanguage] = "Versuchen zu laufen";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingSelectVariant, (int)guLanguage] = "Versuchen Variante auszuwahlen";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingStop, (int)guLanguage] = "Versuchen zu halten";

            gsLangArray[(int)cyrelinLangIndex.gnAuthor, (int)guLanguage] = "Verfasser";

            gsLangArray[(int)cyrelinLangIndex.gnAutomationControl, (int)guLanguage] = "Automatisierung Kontrol";

            gsLangArray[(int)cyrelinLangIndex.gnAutoPrintReport, (int)guLanguage] = "Automatisch Berichtsdruck";

            gsLangArray[(int)cyrelinLangIndex.gnAverageFailTime, (int)guLanguage] = "Durchfallszeit Mittelwert";

            gsLangArray[(int)cyrelinLangIndex.gnAveragePassTime, (int)guLanguage] = "Bestehenszeit Mittelwet";

            gsLangArray[(int)cyrelinLangIndex.gnAverageTestTime, (int)guLanguage] = "Testzeit Mittelwert";

            gsLangArray[(int)cyrelinLangIndex.gnBarCode, (int)guLanguage] = "Streifencode";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpoint, (int)guLanguage] = "Unterbrechungspunkt";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtAllPositions, (int)guLanguage] = "Unterbrechungspunkt auf Jede";

            // Row 27 in German keeps the %1 marker, so after the fill, cyrelinFormatString1 on the
            // text LangLookup returns for row 27 inserts the value in whichever language is
            // current.
            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtPosition1Param, (int)guLanguage] = "Unterbrechungspunkt auf %1";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpointHalt, (int)guLanguage] = "Breakpoint Halt";

            gsLangArray[(int)cyrelinLangIndex.gnBreakPointOpMsg, (int)guLanguage] = "Ein Unterbrechungspunkt wurde von Program gefunden";

            gsLangArray[(int)cyrelinLangIndex.gnBuffered, (int)guLanguage] = "Gepuffert";

            gsLangArray[(int)cyrelinLangIndex.gnByCount, (int)guLanguage] = "Bei Zahl";

            gsLangArray[(int)cyrelinLangIndex.gnByTimedhhmmss, (int)guLanguage] = "Bei Zeit (d:hh:mm:ss)";

            gsLangArray[(int)cyrelinLangIndex.gnCancel, (int)guLanguage] = "Streichen";

            gsLangArray[(int)cyrelinLangIndex.gnClear, (int)guLanguage] = "Abräumen";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllHistory, (int)guLanguage] = "Geschichte Abräumen";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllSerialNumbers, (int)guLanguage] = "Alle Seriennummern Löschen";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport, (int)guLanguage] = "Bericht Löschen";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport1, (int)guLanguage] = "&Bericht Löschen";

            gsLangArray[(int)cyrelinLangIndex.gnClearTrace, (int)guLanguage] = "Nachfolge Löschen";

            gsLangArray[(int)cyrelinLangIndex.gnClose, (int)guLanguage] = "Schliessen";

            gsLangArray[(int)cyrelinLangIndex.gnComment, (int)guLanguage] = "Kommentar";

            gsLangArray[(int)cyrelinLangIndex.gnConfiguration1, (int)guLanguage] = "&Konfiguration";

            gsLangArray[(int)cyrelinLangIndex.gnContinue, (int)guLanguage] = "Fortsetzen";

            gsLangArray[(int)cyrelinLangIndex.gnContinue1, (int)guLanguage] = "&Fortsetzen";

            gsLangArray[(int)cyrelinLangIndex.gnContinueFailed, (int)guLanguage] = "Fortsetzen durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnCopyright, (int)guLanguage] = "Drucksrechte";

            gsLangArray[(int)cyrelinLangIndex.gnCreationDate, (int)guLanguage] = "Herstellungsdatum";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentPosition, (int)guLanguage] = "Laufende Position";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestName, (int)guLanguage] = "Laufendes Test Name";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplan, (int)guLanguage] = "Laufendes Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplanVariant, (int)guLanguage] = "Die laufendes Tesplan Variante";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant, (int)guLanguage] = "Laufende Variante";

            // Row 53 in German, one %1, so caller code that fills the English text works unchanged
            // when guLanguage is German.
            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant1Param, (int)guLanguage] = "Laufende Variante: %1";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVersion, (int)guLanguage] = "Laufende Version";

            gsLangArray[(int)cyrelinLangIndex.gnData, (int)guLanguage] = "Daten";

            gsLangArray[(int)cyrelinLangIndex.gnDataLogging, (int)guLanguage] = "Datensammlung";

            gsLangArray[(int)cyrelinLangIndex.gnDebug, (int)guLanguage] = "Fehlerentfernung";

            gsLangArray[(int)cyrelinLangIndex.gnDefaultVariant, (int)guLanguage] = "Angenommene Variante";

            gsLangArray[(int)cyrelinLangIndex.gnDescription, (int)guLanguage] = "Beschreibung";

            gsLangArray[(int)cyrelinLangIndex.gnDescriptionStatusbar1, (int)guLanguage] = "Beschreibungszustandsbarre";

            gsLangArray[(int)cyrelinLangIndex.gnDevelopmentStatus, (int)guLanguage] = "Entwicklungszustand";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIO, (int)guLanguage] = "Digitales E/A";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIOPresent, (int)guLanguage] = "Digitales E/A Vorhanden";

            gsLangArray[(int)cyrelinLangIndex.gnDisableAll, (int)guLanguage] = "Gesamtabschalten";

            gsLangArray[(int)cyrelinLangIndex.gnDisabled, (int)guLanguage] = "Abgeschaltet";

            gsLangArray[(int)cyrelinLangIndex.gnDone, (int)guLanguage] = "Fertig";

            // Cell [67, 2]. Short labels like this one are stored and returned exactly like
            // sentences; the table keeps no separate kind of entry for them.
            gsLangArray[(int)cyrelinLangIndex.gnDUT, (int)guLanguage] = "EUT";

            gsLangArray[(int)cyrelinLangIndex.gnElapsedTime, (int)guLanguage] = "Ausführungszeit";

            gsLangArray[(int)cyrelinLangIndex.gnElapsedTimeTip, (int)guLanguage] = "Gesamtzeit durchgelaufen seit Anfang des Testens";

            gsLangArray[(int)cyrelinLangIndex.gnEmpty, (int)guLanguage] = "Leer";

            gsLangArray[(int)cyrelinLangIndex.gnEmptyOpMsg, (int)guLanguage] = "Testplan nicht geladen. Leeres System";

            gsLangArray[(int)cyrelinLangIndex.gnEnable, (int)guLanguage] = "Einschalten";

            gsLangArray[(int)cyrelinLangIndex.gnEnableAll, (int)guLanguage] = "Gesamteinchalten";

            gsLangArray[(int)cyrelinLangIndex.gnEnabled, (int)guLanguage] = "Eingeschaltet";

            gsLangArray[(int)cyrelinLangIndex.gnEnableStandardReports, (int)guLanguage] = "Normale Berichte Einschalten";

            gsLangArray[(int)cyrelinLangIndex.gnEnglish, (int)guLanguage] = "English";

            // Row 77 holds a different text in each column; LangLookup always returns the cell of
            // the current language, so which text a caller gets depends only on guLanguage at the
            // moment of the call.
            gsLangArray[(int)cyrelinLangIndex.gnEnglishVersion, (int)guLanguage] = "Deutsche Auflage";

            gsLangArray[(int)cyrelinLangIndex.gnEnterBarCode, (int)guLanguage] = "Riegelkodex eingeben";

            gsLangArray[(int)cyrelinLangIndex.gnEnterMessage, (int)guLanguage] = "Eingabenachricht";

            gsLangArray[(int)cyrelinLangIndex.gnEnterNewItemValue, (int)guLanguage] = "Neues Artikelwert eingeben";

            gsLangArray[(int)cyrelinLangIndex.gnError, (int)guLanguage] = "Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnErrorExitOpMsg, (int)guLanguage] = "Testplan wurde verlassen mit unbekannter Fehlerkondition";

            gsLangArray[(int)cyrelinLangIndex.gnErrorNumber, (int)guLanguage] = "Fehlernummer";

            gsLangArray[(int)cyrelinLangIndex.gnErrorOpMsg, (int)guLanguage] = "Fehlermeldung";

            gsLangArray[(int)cyrelinLangIndex.gnEventControl, (int)guLanguage] = "Ereigniskontrol";

            gsLangArray[(int)cyrelinLangIndex.gnEvents, (int)guLanguage] = "Ereignisse";

            gsLangArray[(int)cyrelinLangIndex.gnException, (int)guLanguage] = "Ausnahme";

            gsLangArray[(int)cyrelinLangIndex.gnExceptionHalt, (int)guLanguage] = "Fehler Halt";

            gsLangArray[(int)cyrelinLangIndex.gnExceptionOpMsg, (int)guLanguage] = "Eine Ausnahme tratt ein, und die Ausnahme Sequenz wurde ausgeführt.";

            gsLangArray[(int)cyrelinLangIndex.gnExceptions, (int)guLanguage] = "Ausnahmen";

            gsLangArray[(int)cyrelinLangIndex.gnExecution, (int)guLanguage] = "Ausfuehrung";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionHistory1, (int)guLanguage] = "&Ausfuhrungsgeschichte";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionOptions, (int)guLanguage] = "Ausführung Optionen";

            gsLangArray[(int)cyrelinLangIndex.gnExit, (int)guLanguage] = "Sich austragen";

            gsLangArray[(int)cyrelinLangIndex.gnExit1, (int)guLanguage] = "A&usgang";

            gsLangArray[(int)cyrelinLangIndex.gnExitFailed, (int)guLanguage] = "Ausgang durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnFail, (int)guLanguage] = "Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnFailCount, (int)guLanguage] = "Fehleranzahl";

            gsLangArray[(int)cyrelinLangIndex.gnFailed, (int)guLanguage] = "Durchgefallen";

            // Row 100 in German. With "3": the text is 17 characters, %1 is at 16, Left keeps 15,
            // Right keeps 17 - 16 - 2 + 1 = 0, giving "Durchgefallen: 3".
            gsLangArray[(int)cyrelinLangIndex.gnFailed1Param, (int)guLanguage] = "Durchgefallen: %1";

            gsLangArray[(int)cyrelinLangIndex.gnFailedColon, (int)guLanguage] = "Durchgefallen:";

            gsLangArray[(int)cyrelinLangIndex.gnFailedOpMsg, (int)guLanguage] = "Das EUT ist durchgefallen mehr als der in Fehlgrenze spezifizierte Anzahl von Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTests, (int)guLanguage] = "Durchgefallene Tests";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTestsinHistory, (int)guLanguage] = "Durchgefallene Tests in Historie";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTCount, (int)guLanguage] = "Anzahl Fehlender UUTs";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTsinhistory, (int)guLanguage] = "Durchgefallene UUTs in Historie";

            gsLangArray[(int)cyrelinLangIndex.gnFailureCount, (int)guLanguage] = "Fehleranzahl";

            gsLangArray[(int)cyrelinLangIndex.gnFailureHandling, (int)guLanguage] = "Fehler Behandlung";

            gsLangArray[(int)cyrelinLangIndex.gnFailures, (int)guLanguage] = "Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnFALSE, (int)guLanguage] = "Falsch";

            gsLangArray[(int)cyrelinLangIndex.gnFile1, (int)guLanguage] = "&Datei";

            gsLangArray[(int)cyrelinLangIndex.gnFixture, (int)guLanguage] = "Fixture";

            gsLangArray[(int)cyrelinLangIndex.gnFixtureID, (int)guLanguage] = "Identifikation der Fixture";

            // Cell [114, 2]. Row 114 exists in all three language blocks even though French has no
            // column of its own in TxSLOPUIInterfaceLanguage; it is an ordinary text row.
            gsLangArray[(int)cyrelinLangIndex.gnFrench, (int)guLanguage] = "Französisch";

            gsLangArray[(int)cyrelinLangIndex.gnGerman, (int)guLanguage] = "Deutsch";

            gsLangArray[(int)cyrelinLangIndex.gnHaltOnFailureCount, (int)guLanguage] = "Halt bei Fehleranzahl";

            gsLangArray[(int)cyrelinLangIndex.gnHelp1, (int)guLanguage] = "&Hilfe";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologies, (int)guLanguage] = "Agilent Technologies";

            gsLangArray[(int)cyrelinLangIndex.gnHighFail, (int)guLanguage] = "Hochfehler";

            gsLangArray[(int)cyrelinLangIndex.gnHighLimit, (int)guLanguage] = "Hochgrenze";

            gsLangArray[(int)cyrelinLangIndex.gnHistoryLength, (int)guLanguage] = "Länge der Historie";

            // Row 122 in German places %1 before the verb instead of at the end. Because
            // Replace_Renamed searches for the marker wherever it is, the word order of each
            // language can differ freely.
            gsLangArray[(int)cyrelinLangIndex.gnHistoryLengthError, (int)guLanguage] = "Die Länge der Historie muß kleiner als %1 sein";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSL, (int)guLanguage] = "Agilent Technologies TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSLOperatorInterface, (int)guLanguage] = "Agilent Technologies TestExec SL Benutzer Schnittstelle";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTS5500System, (int)guLanguage] = "Agilent Technologies TS5500 System";

            gsLangArray[(int)cyrelinLangIndex.gnIdentify, (int)guLanguage] = "Identifizieren";

            gsLangArray[(int)cyrelinLangIndex.gnIdentifyOperator, (int)guLanguage] = "Benutzer Identifizieren";

            gsLangArray[(int)cyrelinLangIndex.gnIdle, (int)guLanguage] = "Leerlaufend";

            gsLangArray[(int)cyrelinLangIndex.gnIgnoreAllFailures, (int)guLanguage] = "Alle Fehler ignorieren";

            // Row 130 in German keeps both markers in the same order as English, so
            // cyrelinFormatString2 fills %1 and %2 with the same two values in every language.
            gsLangArray[(int)cyrelinLangIndex.gnImproperBarCodeLength, (int)guLanguage] = "Der Riegelkodex %1 ist nicht derselbe Länge als %2.  Bitte, lesen Sie es nochmal.";

            gsLangArray[(int)cyrelinLangIndex.gnImproperState, (int)guLanguage] = "Zustand ungeeignet für dieses Befehl.  Der Zustand ist %1";

            gsLangArray[(int)cyrelinLangIndex.gnIndividualTestDetail, (int)guLanguage] = "Einzelprüfung Detail";

            gsLangArray[(int)cyrelinLangIndex.gnInsertReportComment, (int)guLanguage] = "Kommentar zur &Bericht Einfügen";

            gsLangArray[(int)cyrelinLangIndex.gnItemName, (int)guLanguage] = "Artikelname";

            gsLangArray[(int)cyrelinLangIndex.gnJudgment, (int)guLanguage] = "Urteil";

            gsLangArray[(int)cyrelinLangIndex.gnLanguageSelection, (int)guLanguage] = "Sprache Auswahl";

            gsLangArray[(int)cyrelinLangIndex.gnLastFailTime, (int)guLanguage] = "Letzte Durchfallszeit";

            gsLangArray[(int)cyrelinLangIndex.gnLastMeasuredValue, (int)guLanguage] = "Letztes Gemessenes Wert";

            gsLangArray[(int)cyrelinLangIndex.gnLastPassTime, (int)guLanguage] = "Letzte Bestehenszeit";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestExecuted, (int)guLanguage] = "Letzt Ausgeführte Prüfung";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestTime, (int)guLanguage] = "Letzte Prüfszeit";

            gsLangArray[(int)cyrelinLangIndex.gnLoadFailed, (int)guLanguage] = "Laden hat GEFEHLT";

            gsLangArray[(int)cyrelinLangIndex.gnLoadFailedOpMsg, (int)guLanguage] = "Das Laden des Testplans auf %1 ist durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplan, (int)guLanguage] = "Beim Laden des Testplans";

            // Row 145 in German. Only the marker is searched for, so the trailing "auf %1" becomes
            // "auf " followed by the value and nothing else in the sentence is touched.
            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplanAt, (int)guLanguage] = "Beim Laden des Testplans auf %1";

            gsLangArray[(int)cyrelinLangIndex.gnLoadofUnknowntestplan, (int)guLanguage] = "Der Testplan auf %1 wurde geladen.  Dieses Testplan Pfad findet sich nich in dem Testplan Verzeichnis so wie es ist in der tstexec.ls Datei konfiguriert";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan, (int)guLanguage] = "Testplan laden";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan1, (int)guLanguage] = "Testplan laden";

            gsLangArray[(int)cyrelinLangIndex.gnLogDirectory, (int)guLanguage] = "Logbuch Verzeichnis";

            gsLangArray[(int)cyrelinLangIndex.gnLogIn, (int)guLanguage] = "Sich eintragen";

            gsLangArray[(int)cyrelinLangIndex.gnLogin1, (int)guLanguage] = "Si&ch eintragen";

            gsLangArray[(int)cyrelinLangIndex.gnLogLevel, (int)guLanguage] = "Logbuch Niveau";

            gsLangArray[(int)cyrelinLangIndex.gnLogReport, (int)guLanguage] = "Logbuch Bericht";

            gsLangArray[(int)cyrelinLangIndex.gnLoopCount, (int)guLanguage] = "Schleifezahl";

            gsLangArray[(int)cyrelinLangIndex.gnLooping, (int)guLanguage] = "Schleife";

            gsLangArray[(int)cyrelinLangIndex.gnLowFail, (int)guLanguage] = "Niederefehler";

            // Row 157 in German with both markers; with "1" and "10", cyrelinFormatString2 gives
            // "Das Wert muss zwischen 1 und 10 liegen.".
            gsLangArray[(int)cyrelinLangIndex.gnLowHighRangeError, (int)guLanguage] = "Das Wert muss zwischen %1 und %2 liegen.";

            gsLangArray[(int)cyrelinLangIndex.gnLowLimit, (int)guLanguage] = "Niederegrenze";

            gsLangArray[(int)cyrelinLangIndex.gnMain, (int)guLanguage] = "Haupt";

            gsLangArray[(int)cyrelinLangIndex.gnMeasuredValue, (int)guLanguage] = "Gemessenes Wert";

            gsLangArray[(int)cyrelinLangIndex.gnMessageReceivedMsg, (int)guLanguage] = "Das folgende Nachricht wurde von CyreLin erhalten.";

            gsLangArray[(int)cyrelinLangIndex.gnMessageSendMsg, (int)guLanguage] = "Das folgende Nachricht wird zu CyreLin gesendet";

            gsLangArray[(int)cyrelinLangIndex.gnModuleType, (int)guLanguage] = "Modultyp";

            gsLangArray[(int)cyrelinLangIndex.gnMostRecentExecutionEvent, (int)guLanguage] = "Neuestes Ausführungevent";

            gsLangArray[(int)cyrelinLangIndex.gnName, (int)guLanguage] = "Name";

            gsLangArray[(int)cyrelinLangIndex.gnNext, (int)guLanguage] = "Nächste";

            gsLangArray[(int)cyrelinLangIndex.gnNo, (int)guLanguage] = "Nein";

            gsLangArray[(int)cyrelinLangIndex.gnNoLogin1, (int)guLanguage] = "&Kein Login";

            gsLangArray[(int)cyrelinLangIndex.gnNominal, (int)guLanguage] = "Nominell";

            gsLangArray[(int)cyrelinLangIndex.gnNone, (int)guLanguage] = "Keine";

            gsLangArray[(int)cyrelinLangIndex.gnNormalizedProgressReport, (int)guLanguage] = "Normalisierte Fortschrittsbericht";

            gsLangArray[(int)cyrelinLangIndex.gnNotepad1, (int)guLanguage] = "&Notepad";

            gsLangArray[(int)cyrelinLangIndex.gnNoTestplanLoaded, (int)guLanguage] = "Kein Testplan geladen";

            gsLangArray[(int)cyrelinLangIndex.gnNotRun, (int)guLanguage] = "Nicht gelaufen";

            gsLangArray[(int)cyrelinLangIndex.gnOK, (int)guLanguage] = "OK";

            gsLangArray[(int)cyrelinLangIndex.gnOK1, (int)guLanguage] = "&OK";

            gsLangArray[(int)cyrelinLangIndex.gnOKCancel, (int)guLanguage] = "OK Löschen";

            gsLangArray[(int)cyrelinLangIndex.gnOperator, (int)guLanguage] = "Benutzer";

            gsLangArray[(int)cyrelinLangIndex.gnOperator1, (int)guLanguage] = "Benutzer &1";

            gsLangArray[(int)cyrelinLangIndex.gnOperator10, (int)guLanguage] = "Benutzer 1&0";

            gsLangArray[(int)cyrelinLangIndex.gnOperator2, (int)guLanguage] = "Benutzer &2";

            gsLangArray[(int)cyrelinLangIndex.gnOperator3, (int)guLanguage] = "Benutzer &3";

            gsLangArray[(int)cyrelinLangIndex.gnOperator4, (int)guLanguage] = "Benutzer &4";

            gsLangArray[(int)cyrelinLangIndex.gnOperator5, (int)guLanguage] = "Benutzer &5";

            gsLangArray[(int)cyrelinLangIndex.gnOperator6, (int)guLanguage] = "Benutzer &6";

            gsLangArray[(int)cyrelinLangIndex.gnOperator7, (int)guLanguage] = "Benutzer &7";

            gsLangArray[(int)cyrelinLangIndex.gnOperator8, (int)guLanguage] = "Benutzer &8";

            gsLangArray[(int)cyrelinLangIndex.gnOperator9, (int)guLanguage] = "Benutzer &9";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorMessages, (int)guLanguage] = "Benutzer Meldungen";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorName, (int)guLanguage] = "Benutzername";

            gsLangArray[(int)cyrelinLangIndex.gnOrder, (int)guLanguage] = "Aufordnen";

            gsLangArray[(int)cyrelinLangIndex.gnPass, (int)guLanguage] = "Bestanden";

            gsLangArray[(int)cyrelinLangIndex.gnPassCount, (int)guLanguage] = "Bestandenanzahl";

            gsLangArray[(int)cyrelinLangIndex.gnPassed, (int)guLanguage] = "Bestanden";

            // Row 195 in German, one %1; LangLookup and cyrelinFormatString1 work together here
            // the same way as for the English cell.
            gsLangArray[(int)cyrelinLangIndex.gnPassed1Param, (int)guLanguage] = "Bestanden: %1";

            gsLangArray[(int)cyrelinLangIndex.gnPassedColon, (int)guLanguage] = "Bestanden:";

            gsLangArray[(int)cyrelinLangIndex.gnPassedOpMsg, (int)guLanguage] = "Das EUT hat bestanden";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTests, (int)guLanguage] = "Bestandene Tests";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTestsinHistory, (int)guLanguage] = "Bestandene Tests in Historie";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTCount, (int)guLanguage] = "Anzahl bestandener UUTs";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTsinhistory, (int)guLanguage] = "Bestandene UUTs in Historie";

            gsLangArray[(int)cyrelinLangIndex.gnPassFailStatus, (int)guLanguage] = "Bestanden Durchgefallen Zustand";

            // Cell [203, 2]. The sharp s is a single UTF-16 character, so it counts as one
            // position in any InStr, Left or Right arithmetic.
            gsLangArray[(int)cyrelinLangIndex.gnPassword, (int)guLanguage] = "Paßwort";

            gsLangArray[(int)cyrelinLangIndex.gnPath, (int)guLanguage] = "Pfad";

            gsLangArray[(int)cyrelinLangIndex.gnPause, (int)guLanguage] = "Pause";

            gsLangArray[(int)cyrelinLangIndex.gnPause1, (int)guLanguage] = "&Pause";

            gsLangArray[(int)cyrelinLangIndex.gnPaused, (int)guLanguage] = "Pausiert";

            gsLangArray[(int)cyrelinLangIndex.gnPausedAtAllPositions, (int)guLanguage] = "Pausiert auf Alle";

            // Row 209 in German. If guDefaultLanguage is German and the current language selects
            // an unwritten column, this is the text a fallback lookup of row 209 returns.
            gsLangArray[(int)cyrelinLangIndex.gnPausedAtPosition1Param, (int)guLanguage] = "Pausiert auf %1";

            gsLangArray[(int)cyrelinLangIndex.gnPausedOpMsg, (int)guLanguage] = "Eina Pause wurde von Testplan erhalten";

            gsLangArray[(int)cyrelinLangIndex.gnPauseError, (int)guLanguage] = "Pause Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnPauseErrorOpMsg, (int)guLanguage] = "Das Testplan is pausiert aus unbekannten Gründen";

            gsLangArray[(int)cyrelinLangIndex.gnPauseOnFailureCount, (int)guLanguage] = "Pause bei Fehleranzahl";

            gsLangArray[(int)cyrelinLangIndex.gnPercentofUUTsPassed, (int)guLanguage] = "Das Prozent der EUT, die bestanden haben";

            gsLangArray[(int)cyrelinLangIndex.gnPhone, (int)guLanguage] = "Telefon";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseLoadTestplan, (int)guLanguage] = "Bitte, Testplan aufladen";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseScanTheNextBarCode, (int)guLanguage] = "Bitte, Streifencode abtasten";

            gsLangArray[(int)cyrelinLangIndex.gnPosition, (int)guLanguage] = "Position";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences, (int)guLanguage] = "Vorzüge";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences1, (int)guLanguage] = "&Vorzüge";

            gsLangArray[(int)cyrelinLangIndex.gnPressRunorStep, (int)guLanguage] = "Laufen oder Schrittweise tasten";

            gsLangArray[(int)cyrelinLangIndex.gnPrint, (int)guLanguage] = "Drucken";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport, (int)guLanguage] = "Bericht Drucken";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport1, (int)guLanguage] = "Bericht Drucken";

            gsLangArray[(int)cyrelinLangIndex.gnPrintTrace, (int)guLanguage] = "Nachfolge Drucken";

            gsLangArray[(int)cyrelinLangIndex.gnProgrammaticLogin, (int)guLanguage] = "Programmierbares Eintragen";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReport, (int)guLanguage] = "Fortschrittsbericht";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReports, (int)guLanguage] = "Fortschrittsberichte";

            gsLangArray[(int)cyrelinLangIndex.gnQuotes, (int)guLanguage] = "";

            gsLangArray[(int)cyrelinLangIndex.gnRandomSampled, (int)guLanguage] = "Zufallsmuster";

            gsLangArray[(int)cyrelinLangIndex.gnRead, (int)guLanguage] = "Lesen";

            gsLangArray[(int)cyrelinLangIndex.gnReady, (int)guLanguage] = "Bereit";

            gsLangArray[(int)cyrelinLangIndex.gnReadyToTest, (int)guLanguage] = "Testenbereit";

            gsLangArray[(int)cyrelinLangIndex.gnReceivedMessage, (int)guLanguage] = "Nachricht empfangen";

            gsLangArray[(int)cyrelinLangIndex.gnReceiveCyreLinMessage, (int)guLanguage] = "Das folgende Nachrich wurde von CyreLin empfangen";

            gsLangArray[(int)cyrelinLangIndex.gnReport, (int)guLanguage] = "Berichten";

            gsLangArray[(int)cyrelinLangIndex.gnReportComment, (int)guLanguage] = "Kommentar zum Bericht";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions, (int)guLanguage] = "Ausnahmen des Berichts";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions1, (int)guLanguage] = "&Ausnahmen Berichten";

            gsLangArray[(int)cyrelinLangIndex.gnReportFailedTests1, (int)guLanguage] = "&Nichtbestandene Tests Berichten";

            gsLangArray[(int)cyrelinLangIndex.gnReportMessage, (int)guLanguage] = "Berichstnachricht";

            gsLangArray[(int)cyrelinLangIndex.gnReportOptions, (int)guLanguage] = "Optionen des Berichts";

            gsLangArray[(int)cyrelinLangIndex.gnReportPassedTests, (int)guLanguage] = "Bestandene Tests Berichten";

            gsLangArray[(int)cyrelinLangIndex.gnReports, (int)guLanguage] = "Berichte";

            gsLangArray[(int)cyrelinLangIndex.gnReportsandEvents, (int)guLanguage] = "Berichte und Ereignisse";

            gsLangArray[(int)cyrelinLangIndex.gnResponseMessage, (int)guLanguage] = "Antwortsnachricht";

            gsLangArray[(int)cyrelinLangIndex.gnResult, (int)guLanguage] = "Ergebnis";

            gsLangArray[(int)cyrelinLangIndex.gnRun, (int)guLanguage] = "Laufen";

            gsLangArray[(int)cyrelinLangIndex.gnRun1, (int)guLanguage] = "&Laufen";

            gsLangArray[(int)cyrelinLangIndex.gnRunAutomaticallyAfterBarCode, (int)guLanguage] = "Automatisch laufen nach dem Streifencode";

            gsLangArray[(int)cyrelinLangIndex.gnRunCount, (int)guLanguage] = "Laufanzahl";

            gsLangArray[(int)cyrelinLangIndex.gnRunFailed, (int)guLanguage] = "Lauf durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnRunning, (int)guLanguage] = "Laufend";

            gsLangArray[(int)cyrelinLangIndex.gnRunningOpMsg, (int)guLanguage] = "Das System läuft";

            // Row 255 in German keeps the bare percent sign in parentheses; it is not a marker and
            // survives every format call.
            gsLangArray[(int)cyrelinLangIndex.gnSampleRatePerCent, (int)guLanguage] = "Sammelrate (%)";

            gsLangArray[(int)cyrelinLangIndex.gnScan, (int)guLanguage] = "Abtasten";

            gsLangArray[(int)cyrelinLangIndex.gnScanBarCode, (int)guLanguage] = "Rastrear el Código de Barra";

            gsLangArray[(int)cyrelinLangIndex.gnSelectanewVariant, (int)guLanguage] = "Eine neue Variante auswahlen";

            gsLangArray[(int)cyrelinLangIndex.gnSelectthelanguagetobedisplayed, (int)guLanguage] = "Sprache zu zeigen auswahelen";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant, (int)guLanguage] = "Variante Auswahlen";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant1, (int)guLanguage] = "&Variante …. Auswahlen";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariantFailed, (int)guLanguage] = "Variante Auswahlen durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnSendMessagetoCyreLin, (int)guLanguage] = "Das folgende Nachrich will zu CyreLin gesendet";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCode, (int)guLanguage] = "Serielles Streifencode";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCodePresent, (int)guLanguage] = "Serielles Streifencode vorhanden";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumber, (int)guLanguage] = "Seriennummer";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumberofUUT, (int)guLanguage] = "Seriennummer des EUT";

            gsLangArray[(int)cyrelinLangIndex.gnShortDescription, (int)guLanguage] = "Kurzbeschreibung";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport, (int)guLanguage] = "Bericht zeigen";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport1, (int)guLanguage] = "Bericht Zei&gen";

            gsLangArray[(int)cyrelinLangIndex.gnSince, (int)guLanguage] = "Von";

            gsLangArray[(int)cyrelinLangIndex.gnSince1param, (int)guLanguage] = "Seit: %1";

            gsLangArray[(int)cyrelinLangIndex.gnSinceColon, (int)guLanguage] = "Seit:";

            gsLangArray[(int)cyrelinLangIndex.gnSinceTip, (int)guLanguage] = "Das Datum und die Zeit seit letztes Rucksetzen dieser Daten";

            gsLangArray[(int)cyrelinLangIndex.gnSkip, (int)guLanguage] = "Überspringen";

            gsLangArray[(int)cyrelinLangIndex.gnSpanish, (int)guLanguage] = "Spanisch";

            gsLangArray[(int)cyrelinLangIndex.gnSpecialLogin1, (int)guLanguage] = "Sonderlogin";

            gsLangArray[(int)cyrelinLangIndex.gnSpecificationNumber, (int)guLanguage] = "Spezifikationszahl";

            gsLangArray[(int)cyrelinLangIndex.gnStandardLogIn1, (int)guLanguage] = "Normales Log&In";

            gsLangArray[(int)cyrelinLangIndex.gnStart, (int)guLanguage] = "Anfang";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture1, (int)guLanguage] = "Fängt eine Test Executive für Fixture 1 an";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture2, (int)guLanguage] = "Fängt eine Test Executive für Fixture 2 an";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture3, (int)guLanguage] = "Fängt eine Test Executive für Fixture 3 an";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture4, (int)guLanguage] = "Fängt eine Test Executive für Fixture 4 an";

            gsLangArray[(int)cyrelinLangIndex.gnStartTime, (int)guLanguage] = "Startezeit";

            gsLangArray[(int)cyrelinLangIndex.gnStatisticsStatusbar1, (int)guLanguage] = "&Statistik Zustandsbarre";

            gsLangArray[(int)cyrelinLangIndex.gnStep, (int)guLanguage] = "Schritt";

            gsLangArray[(int)cyrelinLangIndex.gnStep1, (int)guLanguage] = "Sch&ritt";

            gsLangArray[(int)cyrelinLangIndex.gnStepAtAllPositions, (int)guLanguage] = "Schritt auf jede";

            // Row 290 in German with one %1. Passing it to cyrelinFormatString2 would still give
            // the same result as cyrelinFormatString1, because the %2 pass finds nothing and
            // returns its input unchanged.
            gsLangArray[(int)cyrelinLangIndex.gnStepAtPosition1Param, (int)guLanguage] = "Schritt auf %1";

            gsLangArray[(int)cyrelinLangIndex.gnStepPause, (int)guLanguage] = "Schrittpause";

            gsLangArray[(int)cyrelinLangIndex.gnStepPauseOpMsg, (int)guLanguage] = "Das System is gehalten wegen Schrittweise ausführung";

            gsLangArray[(int)cyrelinLangIndex.gnStop, (int)guLanguage] = "Halt";

            gsLangArray[(int)cyrelinLangIndex.gnStop1, (int)guLanguage] = "&Halt";

            gsLangArray[(int)cyrelinLangIndex.gnStopFailed, (int)guLanguage] = "Halt durchgefallen";

            gsLangArray[(int)cyrelinLangIndex.gnStopped, (int)guLanguage] = "Gehalten";

            gsLangArray[(int)cyrelinLangIndex.gnStoppedOpMsg, (int)guLanguage] = "Der Testplan is gehalten";

            gsLangArray[(int)cyrelinLangIndex.gnStopTime, (int)guLanguage] = "Haltezeit";

            gsLangArray[(int)cyrelinLangIndex.gnStopTip, (int)guLanguage] = "Haltet das Benutzerschnittstelle Program";

            gsLangArray[(int)cyrelinLangIndex.gnString, (int)guLanguage] = "Kette";

            gsLangArray[(int)cyrelinLangIndex.gnSuccess, (int)guLanguage] = "Erfolg";

            gsLangArray[(int)cyrelinLangIndex.gnSymbolTables1, (int)guLanguage] = "Sy&mboltabelle";

            gsLangArray[(int)cyrelinLangIndex.gnSystem, (int)guLanguage] = "System";

            gsLangArray[(int)cyrelinLangIndex.gnSystemData, (int)guLanguage] = "Systemdaten";

            gsLangArray[(int)cyrelinLangIndex.gnSystemStatus, (int)guLanguage] = "Systemszustand";

            gsLangArray[(int)cyrelinLangIndex.gnTag, (int)guLanguage] = "Etikett";

            gsLangArray[(int)cyrelinLangIndex.gnTest, (int)guLanguage] = "Test";

            gsLangArray[(int)cyrelinLangIndex.gnTest1Param, (int)guLanguage] = "Test: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestColon, (int)guLanguage] = "Test:";

            gsLangArray[(int)cyrelinLangIndex.gnTested1param, (int)guLanguage] = "Getestet: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestedColon, (int)guLanguage] = "Getestet:";

            gsLangArray[(int)cyrelinLangIndex.gnTestedUUTCount, (int)guLanguage] = "Anzahl getestete UUTs";

            gsLangArray[(int)cyrelinLangIndex.gnTestEventsEnabled, (int)guLanguage] = "Testereignisse ….";

            // Cell [314, 2], the same text as in the English column. Identical texts across
            // columns are still separate cells, each written by its own assignment.
            gsLangArray[(int)cyrelinLangIndex.gnTestExecSL, (int)guLanguage] = "TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoCode, (int)guLanguage] = "Code zur Info des Test";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoSring, (int)guLanguage] = "TestInfoKette";

            gsLangArray[(int)cyrelinLangIndex.gnTesting, (int)guLanguage] = "Beim Testen";

            gsLangArray[(int)cyrelinLangIndex.gnTestingOpMsg, (int)guLanguage] = "Das System ist beim Pruefen";

            gsLangArray[(int)cyrelinLangIndex.gnTestIsEventGenerator, (int)guLanguage] = "Testls… Ereignisse Generator";

            // Row 320 in German; it holds the same text as row 308 in this column too, each
            // assigned independently.
            gsLangArray[(int)cyrelinLangIndex.gnTestN, (int)guLanguage] = "Test: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestOverview, (int)guLanguage] = "Test Uebersicht";

            gsLangArray[(int)cyrelinLangIndex.gnTestplan1Param, (int)guLanguage] = "Testplan: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanBarCode, (int)guLanguage] = "Testplan Streifencode";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanColon, (int)guLanguage] = "Testplan Konfiguration";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanConfiguration, (int)guLanguage] = "Testplan Konfiguration";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanDescription, (int)guLanguage] = "Testplan Beschreibung";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecution, (int)guLanguage] = "Testplan Ausführung";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecutionHistory, (int)guLanguage] = "Ausfuehrungshistorie der Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanHalting, (int)guLanguage] = "Testplan wird gestoppt";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanLooping, (int)guLanguage] = "Testplan Schleife";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanName, (int)guLanguage] = "Testplan Name";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanNameTip, (int)guLanguage] = "Name des geladenen Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanProgress, (int)guLanguage] = "Testplan Fortschritt";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisionInformation, (int)guLanguage] = "Information zur Revision der Testplan";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisions1, (int)guLanguage] = "Testplan &Revisionen";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanStatus, (int)guLanguage] = "Testplan Zustand";

            gsLangArray[(int)cyrelinLangIndex.gnTestReportEvents, (int)guLanguage] = "Testbericht Ereignisse";

            gsLangArray[(int)cyrelinLangIndex.gnTestStationID, (int)guLanguage] = "TeststationID";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus, (int)guLanguage] = "Test Zustand";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus1, (int)guLanguage] = "&Test Zustand";

            gsLangArray[(int)cyrelinLangIndex.gnTestSummary, (int)guLanguage] = "Testzusammenfassung";

            gsLangArray[(int)cyrelinLangIndex.gnTestTime, (int)guLanguage] = "Testzeit";

            // Row 343 in German keeps the two markers in English order, so cyrelinFormatString2
            // fills them the same way; with "T1" and "2" the result is "Test: T1 auf 2".
            gsLangArray[(int)cyrelinLangIndex.gnTestTOnPositionP, (int)guLanguage] = "Test: %1 auf %2";

            gsLangArray[(int)cyrelinLangIndex.gnThroughputMultiplier, (int)guLanguage] = "Durch Multiplikator";

            gsLangArray[(int)cyrelinLangIndex.gnTimeColon, (int)guLanguage] = "Zeit:";

            gsLangArray[(int)cyrelinLangIndex.gnTimeout, (int)guLanguage] = "Zeitüberschritt";

            gsLangArray[(int)cyrelinLangIndex.gnToolbar1, (int)guLanguage] = "Werkzeuge&Barre";

            gsLangArray[(int)cyrelinLangIndex.gnTools1, (int)guLanguage] = "&Werkzeuge";

            gsLangArray[(int)cyrelinLangIndex.gnTotalExecutionCount, (int)guLanguage] = "Gesamtzahl der Ausführungen";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTested, (int)guLanguage] = "Gesamtzahl der Getestete";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTested1Param, (int)guLanguage] = "Gesamtzahl der Getestete: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedColon, (int)guLanguage] = "Gesamtzahl Getestete:";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedTip, (int)guLanguage] = "Gesamtzahl der getestete EUTs";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestsinHistory, (int)guLanguage] = "Gesamtzahl der Tests in Historie";

            gsLangArray[(int)cyrelinLangIndex.gnTTRUE, (int)guLanguage] = "Richtig";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinConfiguration, (int)guLanguage] = "CyreLin Konfiguration";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinError, (int)guLanguage] = "CyreLin Fehler";

            gsLangArray[(int)cyrelinLangIndex.gnCyrelinOperatorInterfaceConfiguration, (int)guLanguage] = "CyreLin Benutzerschnittstelle Konfiguration";

            gsLangArray[(int)cyrelinLangIndex.gnUnknownVariantOpmsg, (int)guLanguage] = "Unbekannte Variante";

            gsLangArray[(int)cyrelinLangIndex.gnUnMatchedBarCode, (int)guLanguage] = "Ein Streifencode war gelesen, aber keine passende Eintritt in dem GUP Verzeichnis wurde gefunden.";

            gsLangArray[(int)cyrelinLangIndex.gnUnRecoverableException, (int)guLanguage] = "UnwiederfindendeAusnahme";

            gsLangArray[(int)cyrelinLangIndex.gnUnrecoverableExceptionOpMsg, (int)guLanguage] = "Eine Ausnahme wurde gefunden und keine Wiedererholung war möglich";

            gsLangArray[(int)cyrelinLangIndex.gnUnsuccessfulVariantSelect, (int)guLanguage] = "Variante %1 konnte NICHT ausgewahlt werden";

            gsLangArray[(int)cyrelinLangIndex.gnUpdatebyTimer, (int)guLanguage] = "Aktualisierungs durch Zeitgeber";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDate, (int)guLanguage] = "Aktualisierungsdatum";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDetail, (int)guLanguage] = "Aktualisierungsdataille";

            // Row 367 in German, with two markers in the middle of the sentence. The %2 pass
            // starts its search at position 1 of the string returned by the %1 pass, not where the
            // first pass stopped.
            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalError, (int)guLanguage] = "Das Aktualisierungsintervall muß zwischen %1 und %2 liegen.";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalmilliseconds, (int)guLanguage] = "Intervalle aktualisieren (millisekunden)";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateParameters, (int)guLanguage] = "Parametern aktualisieren";

            gsLangArray[(int)cyrelinLangIndex.gnUserField2, (int)guLanguage] = "Benutzerfeld 2";

            gsLangArray[(int)cyrelinLangIndex.gnUserField3, (int)guLanguage] = "Benutzerfeld 3";

            gsLangArray[(int)cyrelinLangIndex.gnUserField4, (int)guLanguage] = "Benutzerfeld 4";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessage, (int)guLanguage] = "Benutzermeldung";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessages, (int)guLanguage] = "Benutzer Meldungen";

            gsLangArray[(int)cyrelinLangIndex.gnUUT, (int)guLanguage] = "EUT";

            gsLangArray[(int)cyrelinLangIndex.gnUUT1Param, (int)guLanguage] = "EUT: %1";

            gsLangArray[(int)cyrelinLangIndex.gnUUTColon, (int)guLanguage] = "EUT: %1";

            gsLangArray[(int)cyrelinLangIndex.gnUUTFailedTip, (int)guLanguage] = "Die Anzahl der EUTs die durchgefallen haben.";

            gsLangArray[(int)cyrelinLangIndex.gnUUTNameTip, (int)guLanguage] = "Der Name der EUT";

            gsLangArray[(int)cyrelinLangIndex.gnUUTPassedTip, (int)guLanguage] = "Die Anzahl der EUTs die bestanden haben.";

            gsLangArray[(int)cyrelinLangIndex.gnUUTRegistryError, (int)guLanguage] = "Streifencode %1 konnte in dem EUT Verzeichnis sammlung nicht gefunden werden.  Vesuchen Sie den Streifencode wieder zu lesen.  Sollte dieses Problem bleiben, versichern Sie sich daß der Streifencode Wert is in dem EUT Reg Teil der tstexecls.ini Datei.";

            gsLangArray[(int)cyrelinLangIndex.gnVariant, (int)guLanguage] = "Variante";

            // Row 383 in German. The one-marker format call yields "Variante: " followed by the
            // value.
            gsLangArray[(int)cyrelinLangIndex.gnVariant1Param, (int)guLanguage] = "Variante: %1";

            gsLangArray[(int)cyrelinLangIndex.gnVariantColon, (int)guLanguage] = "Variante:";

            gsLangArray[(int)cyrelinLangIndex.gnVariants, (int)guLanguage] = "Varianten";

            gsLangArray[(int)cyrelinLangIndex.gnVersion, (int)guLanguage] = "Version";

            gsLangArray[(int)cyrelinLangIndex.gnView1, (int)guLanguage] = "&Blick";

            gsLangArray[(int)cyrelinLangIndex.gnWillExecute, (int)guLanguage] = "Wird Ausgefuehrt";

            gsLangArray[(int)cyrelinLangIndex.gnWrite, (int)guLanguage] = "Schreiben";

            gsLangArray[(int)cyrelinLangIndex.gnYes, (int)guLanguage] = "Ja";

            gsLangArray[(int)cyrelinLangIndex.gnYesOrNo, (int)guLanguage] = "Ja oder Nein";

            gsLangArray[(int)cyrelinLangIndex.gnYield, (int)guLanguage] = "Ausgabe";

            // Row 393 in German, one %1, with a single space after the colon.
            gsLangArray[(int)cyrelinLangIndex.gnYield1param, (int)guLanguage] = "Ausgabe: %1";

            gsLangArray[(int)cyrelinLangIndex.gnYieldColon, (int)guLanguage] = "Ausgabe:";

            // Last German assignment, cell [395, 2]. Column 2 holds text only for rows assigned in
            // this block; any row not assigned here reads null and takes the fallback in
            // LangLookup.
            gsLangArray[(int)cyrelinLangIndex.gnYieldTip, (int)guLanguage] = "Das einfache Ausgabe dieses Session";
            // Moves the cursor to column 3. The Spanish block runs to the end of the method, up to
            // the statement that restores the saved language.
            guLanguage = TxSLOPUIInterfaceLanguage.Spanish;

            // Cell [1, 3]: (int)cyrelinLangIndex.gnAbort is 1 and
            // (int)TxSLOPUIInterfaceLanguage.Spanish is 3. LangLookup with StringID 1 returns this
            // text while guLanguage is Spanish.
            gsLangArray[(int)cyrelinLangIndex.gnAbort, (int)guLanguage] = "Aborto";

            gsLangArray[(int)cyrelinLangIndex.gnAbort1, (int)guLanguage] = "Aborto";

            gsLangArray[(int)cyrelinLangIndex.gnAborted, (int)guLanguage] = "Abortado";

            gsLangArray[(int)cyrelinLangIndex.gnAbortedOpMsg, (int)guLanguage] = "Abortado--Limpieza del Sistema NO se ha hecho";

            gsLangArray[(int)cyrelinLangIndex.gnAbortFailed, (int)guLanguage] = "Aborto Falló";

            gsLangArray[(int)cyrelinLangIndex.gnAbout, (int)guLanguage] = "Acerca";

            gsLangArray[(int)cyrelinLangIndex.gnAbout1, (int)guLanguage] = "&Acerca";

            gsLangArray[(int)cyrelinLangIndex.gnAfterTestplanUnload, (int)guLanguage] = "DescargarDespuesdePlandePrueba";

            gsLangArray[(int)cyrelinLangIndex.gnAll, (int)guLanguage] = "Todo";

            gsLangArray[(int)cyrelinLangIndex.gnApply, (int)guLanguage] = "Aplicar";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingAbort, (int)guLanguage] = "Tratando de Abortar";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingContinue, (int)guLanguage] = "Tratando de Continuar";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingExit, (int)guLanguage] = "Tratando de Salir";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingLoad, (int)guLanguage] = "Tratando de Cargar";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingRun, (int)guLanguage] = "Tratando de Correr";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingSelectVariant, (int)guLanguage] = "Tratando de Seleccionar Variante";

            gsLangArray[(int)cyrelinLangIndex.gnAttemptingStop, (int)guLanguage] = "Tratando de Parar";

            gsLangArray[(int)cyrelinLangIndex.gnAuthor, (int)guLanguage] = "Autor";

            gsLangArray[(int)cyrelinLangIndex.gnAutomationControl, (int)guLanguage] = "Control de Automatizacion";

            gsLangArray[(int)cyrelinLangIndex.gnAutoPrintReport, (int)guLanguage] = "Auto Impresion de Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnAverageFailTime, (int)guLanguage] = "Tiempo de Falla Promedio";

            gsLangArray[(int)cyrelinLangIndex.gnAveragePassTime, (int)guLanguage] = "Tiempo de Pase Promedio";

            gsLangArray[(int)cyrelinLangIndex.gnAverageTestTime, (int)guLanguage] = "Tiempo de Prueba Promedio";

            gsLangArray[(int)cyrelinLangIndex.gnBarCode, (int)guLanguage] = "Codigo de Barra";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpoint, (int)guLanguage] = "Punto de Interrupción";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtAllPositions, (int)guLanguage] = "Punto de Interrupción en Cada Uno";

            // Row 27 in Spanish, with one %1 at the end of the text.
            gsLangArray[(int)cyrelinLangIndex.gnBreakpointAtPosition1Param, (int)guLanguage] = "Punto de Interrupcion en %1";

            gsLangArray[(int)cyrelinLangIndex.gnBreakpointHalt, (int)guLanguage] = "Alto en Punto de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnBreakPointOpMsg, (int)guLanguage] = "El programa encontró un punto de interrupción";

            gsLangArray[(int)cyrelinLangIndex.gnBuffered, (int)guLanguage] = "Bufereado";

            gsLangArray[(int)cyrelinLangIndex.gnByCount, (int)guLanguage] = "Por Cantidad";

            gsLangArray[(int)cyrelinLangIndex.gnByTimedhhmmss, (int)guLanguage] = "Por Tiempo (d:hh:mm:ss)";

            gsLangArray[(int)cyrelinLangIndex.gnCancel, (int)guLanguage] = "Cancelar";

            gsLangArray[(int)cyrelinLangIndex.gnClear, (int)guLanguage] = "Borrar";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllHistory, (int)guLanguage] = "Borrar Historia";

            gsLangArray[(int)cyrelinLangIndex.gnClearAllSerialNumbers, (int)guLanguage] = "Borrar todod los Números de Serie";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport, (int)guLanguage] = "Borrar Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnClearReport1, (int)guLanguage] = "&Borrar Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnClearTrace, (int)guLanguage] = "Borrar Rastreo";

            gsLangArray[(int)cyrelinLangIndex.gnClose, (int)guLanguage] = "Cerrar";

            gsLangArray[(int)cyrelinLangIndex.gnComment, (int)guLanguage] = "Comentario";

            gsLangArray[(int)cyrelinLangIndex.gnConfiguration1, (int)guLanguage] = "&Configuración";

            gsLangArray[(int)cyrelinLangIndex.gnContinue, (int)guLanguage] = "Continuar";

            gsLangArray[(int)cyrelinLangIndex.gnContinue1, (int)guLanguage] = "&Continuar";

            gsLangArray[(int)cyrelinLangIndex.gnContinueFailed, (int)guLanguage] = "Continuar Falló";

            gsLangArray[(int)cyrelinLangIndex.gnCopyright, (int)guLanguage] = "Derechos del Impresión";

            gsLangArray[(int)cyrelinLangIndex.gnCreationDate, (int)guLanguage] = "Fecha de Creación";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentPosition, (int)guLanguage] = "Posición Corriente";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestName, (int)guLanguage] = "Nombre de la Prueba Corriente";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplan, (int)guLanguage] = "Plan de Prueba Corriente";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentTestplanVariant, (int)guLanguage] = "La variante del plan de prueba corriente.";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant, (int)guLanguage] = "Variante Corriente";

            // Row 53 in Spanish. With "X": the text is 22 characters, %1 is at 21, Left keeps 20,
            // Right keeps 22 - 21 - 2 + 1 = 0, giving "Variante Corriente: X".
            gsLangArray[(int)cyrelinLangIndex.gnCurrentVariant1Param, (int)guLanguage] = "Variante Corriente: %1";

            gsLangArray[(int)cyrelinLangIndex.gnCurrentVersion, (int)guLanguage] = "Versión Corriente";

            gsLangArray[(int)cyrelinLangIndex.gnData, (int)guLanguage] = "Datos";

            gsLangArray[(int)cyrelinLangIndex.gnDataLogging, (int)guLanguage] = "Colección de Datos";

            gsLangArray[(int)cyrelinLangIndex.gnDebug, (int)guLanguage] = "Depuración";

            gsLangArray[(int)cyrelinLangIndex.gnDefaultVariant, (int)guLanguage] = "Variante Asumida";

            gsLangArray[(int)cyrelinLangIndex.gnDescription, (int)guLanguage] = "Descripción";

            gsLangArray[(int)cyrelinLangIndex.gnDescriptionStatusbar1, (int)guLanguage] = "Barra de Estado de la &Descripción";

            gsLangArray[(int)cyrelinLangIndex.gnDevelopmentStatus, (int)guLanguage] = "Estado de Desarrollo";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIO, (int)guLanguage] = "Entrada/Salida Digital";

            gsLangArray[(int)cyrelinLangIndex.gnDigitalIOPresent, (int)guLanguage] = "Entrada/Salida Digital Presente";

            gsLangArray[(int)cyrelinLangIndex.gnDisableAll, (int)guLanguage] = "Deshabilitar Todo";

            gsLangArray[(int)cyrelinLangIndex.gnDisabled, (int)guLanguage] = "Deshabilitado";

            gsLangArray[(int)cyrelinLangIndex.gnDone, (int)guLanguage] = "Terminado";

            gsLangArray[(int)cyrelinLangIndex.gnDUT, (int)guLanguage] = "DBP";

            gsLangArray[(int)cyrelinLangIndex.gnElapsedTime, (int)guLanguage] = "Tiempo de Ejecución";

            gsLangArray[(int)cyrelinLangIndex.gnElapsedTimeTip, (int)guLanguage] = "Tiempo total transcurrido desde comienzo de prueba";

            gsLangArray[(int)cyrelinLangIndex.gnEmpty, (int)guLanguage] = "Vacío";

            gsLangArray[(int)cyrelinLangIndex.gnEmptyOpMsg, (int)guLanguage] = "Plan de Prueba no esta cargado.  Sistema vacio";

            gsLangArray[(int)cyrelinLangIndex.gnEnable, (int)guLanguage] = "Habilitar";

            gsLangArray[(int)cyrelinLangIndex.gnEnableAll, (int)guLanguage] = "Habilitar Todo";

            gsLangArray[(int)cyrelinLangIndex.gnEnabled, (int)guLanguage] = "Habilitado";

            gsLangArray[(int)cyrelinLangIndex.gnEnableStandardReports, (int)guLanguage] = "Habilitar Reportes Normales";

            // Row 76 in Spanish. The same row holds a different word in each column, so the label
            // a caller gets for one language depends on which language is current.
            gsLangArray[(int)cyrelinLangIndex.gnEnglish, (int)guLanguage] = "Inglés";

            gsLangArray[(int)cyrelinLangIndex.gnEnglishVersion, (int)guLanguage] = "Spanish Version";

            gsLangArray[(int)cyrelinLangIndex.gnEnterBarCode, (int)guLanguage] = "Proporcione Código de Barra";

            gsLangArray[(int)cyrelinLangIndex.gnEnterMessage, (int)guLanguage] = "Proporcione Mensaje";

            gsLangArray[(int)cyrelinLangIndex.gnEnterNewItemValue, (int)guLanguage] = "Proporcionar Valor del Artículo Nuevo";

            gsLangArray[(int)cyrelinLangIndex.gnError, (int)guLanguage] = "Error";

            gsLangArray[(int)cyrelinLangIndex.gnErrorExitOpMsg, (int)guLanguage] = "El plan de prueba salió con un error desconocido";

            gsLangArray[(int)cyrelinLangIndex.gnErrorNumber, (int)guLanguage] = "Número de Error";

            gsLangArray[(int)cyrelinLangIndex.gnErrorOpMsg, (int)guLanguage] = "Mensaje de Error";

            gsLangArray[(int)cyrelinLangIndex.gnEventControl, (int)guLanguage] = "Control de Evento";

            gsLangArray[(int)cyrelinLangIndex.gnEvents, (int)guLanguage] = "Eventos";

            gsLangArray[(int)cyrelinLangIndex.gnException, (int)guLanguage] = "Excepción";

            gsLangArray[(int)cyrelinLangIndex.gnExceptionHalt, (int)guLanguage] = "Alto por Error";

            gsLangArray[(int)cyrelinLangIndex.gnExceptionOpMsg, (int)guLanguage] = "Se encontró una excepción y se corrió la secuencia de excepción";

            gsLangArray[(int)cyrelinLangIndex.gnExceptions, (int)guLanguage] = "Excepciones";

            gsLangArray[(int)cyrelinLangIndex.gnExecution, (int)guLanguage] = "Ejecución";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionHistory1, (int)guLanguage] = "&Historia de Ejecución";

            gsLangArray[(int)cyrelinLangIndex.gnExecutionOptions, (int)guLanguage] = "Opciones de Ejecución";

            gsLangArray[(int)cyrelinLangIndex.gnExit, (int)guLanguage] = "Salir";

            gsLangArray[(int)cyrelinLangIndex.gnExit1, (int)guLanguage] = "S&alida";

            gsLangArray[(int)cyrelinLangIndex.gnExitFailed, (int)guLanguage] = "S&alida Falló";

            gsLangArray[(int)cyrelinLangIndex.gnFail, (int)guLanguage] = "Falla";

            gsLangArray[(int)cyrelinLangIndex.gnFailCount, (int)guLanguage] = "Número de Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnFailed, (int)guLanguage] = "Falló";

            // Row 100 in Spanish. The accented letter before the colon is just another character
            // to the binary compare, which matches only the exact marker characters.
            gsLangArray[(int)cyrelinLangIndex.gnFailed1Param, (int)guLanguage] = "Falló: %1";

            gsLangArray[(int)cyrelinLangIndex.gnFailedColon, (int)guLanguage] = "Falló:";

            gsLangArray[(int)cyrelinLangIndex.gnFailedOpMsg, (int)guLanguage] = "El DBP falló más del número de fallas especificadas en el lí,ite de fallas";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTests, (int)guLanguage] = "Pruebas Fallidas";

            gsLangArray[(int)cyrelinLangIndex.gnFailedTestsinHistory, (int)guLanguage] = "Pruebas Fallidas en Historia";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTCount, (int)guLanguage] = "Numero de UUTs Fallidos";

            gsLangArray[(int)cyrelinLangIndex.gnFailedUUTsinhistory, (int)guLanguage] = "UUTs Fallidos en la Historia";

            gsLangArray[(int)cyrelinLangIndex.gnFailureCount, (int)guLanguage] = "Número de Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnFailureHandling, (int)guLanguage] = "Manejo de Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnFailures, (int)guLanguage] = "Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnFALSE, (int)guLanguage] = "Falso";

            // Cell [111, 3]. The ampersand is stored as part of the text and LangLookup returns it
            // unchanged.
            gsLangArray[(int)cyrelinLangIndex.gnFile1, (int)guLanguage] = "&Archivo";

            gsLangArray[(int)cyrelinLangIndex.gnFixture, (int)guLanguage] = "Fixtura";

            gsLangArray[(int)cyrelinLangIndex.gnFixtureID, (int)guLanguage] = "Identificacion de la Fixtura";

            gsLangArray[(int)cyrelinLangIndex.gnFrench, (int)guLanguage] = "Francés";

            gsLangArray[(int)cyrelinLangIndex.gnGerman, (int)guLanguage] = "Alemán";

            gsLangArray[(int)cyrelinLangIndex.gnHaltOnFailureCount, (int)guLanguage] = "Alto por Cantidad de Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnHelp1, (int)guLanguage] = "&Ayuda";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologies, (int)guLanguage] = "Agilent Technologies";

            gsLangArray[(int)cyrelinLangIndex.gnHighFail, (int)guLanguage] = "Falla Superior";

            gsLangArray[(int)cyrelinLangIndex.gnHighLimit, (int)guLanguage] = "Límite Superior";

            gsLangArray[(int)cyrelinLangIndex.gnHistoryLength, (int)guLanguage] = "Longitud de la Historia";

            // Row 122 in Spanish, one %1 at the end; the two spaces inside the sentence are kept
            // as stored.
            gsLangArray[(int)cyrelinLangIndex.gnHistoryLengthError, (int)guLanguage] = "La longitud de la historia debe ser menos  que %1";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSL, (int)guLanguage] = "Agilent Technologies TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTestExecSLOperatorInterface, (int)guLanguage] = "Interface del Operador de Agilent Technologies TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnAgilentTechnologiesTS5500System, (int)guLanguage] = "Sistema Agilent Technologies TS5500";

            gsLangArray[(int)cyrelinLangIndex.gnIdentify, (int)guLanguage] = "Identificar";

            gsLangArray[(int)cyrelinLangIndex.gnIdentifyOperator, (int)guLanguage] = "Identificar Operador";

            gsLangArray[(int)cyrelinLangIndex.gnIdle, (int)guLanguage] = "Inactivo";

            gsLangArray[(int)cyrelinLangIndex.gnIgnoreAllFailures, (int)guLanguage] = "Ignorar Todas las Fallas";

            // Row 130 in Spanish, with both markers in English order, so the two-value call fills
            // it the same way as in the other columns.
            gsLangArray[(int)cyrelinLangIndex.gnImproperBarCodeLength, (int)guLanguage] = "El código de barra %1 no es de la misma longitud que %2. Por favor, léealo de nuevo";

            gsLangArray[(int)cyrelinLangIndex.gnImproperState, (int)guLanguage] = "Impropio estado detectado para esta instrucción.  ElL estado es %1.";

            gsLangArray[(int)cyrelinLangIndex.gnIndividualTestDetail, (int)guLanguage] = "Detalle de Prueba Individual";

            gsLangArray[(int)cyrelinLangIndex.gnInsertReportComment, (int)guLanguage] = "Inserte &Comentario de Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnItemName, (int)guLanguage] = "Nombre del Artículo";

            gsLangArray[(int)cyrelinLangIndex.gnJudgment, (int)guLanguage] = "Juicio";

            gsLangArray[(int)cyrelinLangIndex.gnLanguageSelection, (int)guLanguage] = "Selección de Idioma";

            gsLangArray[(int)cyrelinLangIndex.gnLastFailTime, (int)guLanguage] = "Ultima Hora de Falla";

            gsLangArray[(int)cyrelinLangIndex.gnLastMeasuredValue, (int)guLanguage] = "Ultimo Valor Medido";

            gsLangArray[(int)cyrelinLangIndex.gnLastPassTime, (int)guLanguage] = "Ultima Hora de Pase";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestExecuted, (int)guLanguage] = "Ultima Prueba Ejecutada";

            gsLangArray[(int)cyrelinLangIndex.gnLastTestTime, (int)guLanguage] = "Ultima Hora de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnLoadFailed, (int)guLanguage] = "Carga FALLO";

            gsLangArray[(int)cyrelinLangIndex.gnLoadFailedOpMsg, (int)guLanguage] = "La carga de un plan de prueba en %1 falló";

            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplan, (int)guLanguage] = "Cargando el Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnLoadingTestplanAt, (int)guLanguage] = "Cargando el Plan de Prueba en %1";

            gsLangArray[(int)cyrelinLangIndex.gnLoadofUnknowntestplan, (int)guLanguage] = "El plan de prueba en %1 fué cargado. Esta ruta al Plan de Prueba no existe en el Registro del Plan de Prueba como está configurato en el archive tstexecls.ini";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan, (int)guLanguage] = "Cargar Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnLoadTestplan1, (int)guLanguage] = "Cargar Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnLogDirectory, (int)guLanguage] = "Directorio del Registro";

            gsLangArray[(int)cyrelinLangIndex.gnLogIn, (int)guLanguage] = "Entrar";

            gsLangArray[(int)cyrelinLangIndex.gnLogin1, (int)guLanguage] = "En&trar";

            gsLangArray[(int)cyrelinLangIndex.gnLogLevel, (int)guLanguage] = "Nivel de Registro";

            gsLangArray[(int)cyrelinLangIndex.gnLogReport, (int)guLanguage] = "Reporte del Registro";

            gsLangArray[(int)cyrelinLangIndex.gnLoopCount, (int)guLanguage] = "Cuenta Circular";

            gsLangArray[(int)cyrelinLangIndex.gnLooping, (int)guLanguage] = "Circular";

            gsLangArray[(int)cyrelinLangIndex.gnLowFail, (int)guLanguage] = "Falla Inferior";

            // Row 157 in Spanish; with "1" and "10", cyrelinFormatString2 yields "El valor debe
            // estar entre 1 y 10.".
            gsLangArray[(int)cyrelinLangIndex.gnLowHighRangeError, (int)guLanguage] = "El valor debe estar entre %1 y %2.";

            gsLangArray[(int)cyrelinLangIndex.gnLowLimit, (int)guLanguage] = "Límite Inferior";

            gsLangArray[(int)cyrelinLangIndex.gnMain, (int)guLanguage] = "Principal";

            gsLangArray[(int)cyrelinLangIndex.gnMeasuredValue, (int)guLanguage] = "Valor Medido";

            gsLangArray[(int)cyrelinLangIndex.gnMessageReceivedMsg, (int)guLanguage] = "El siguiente mensaje ha sido recibido de CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnMessageSendMsg, (int)guLanguage] = "El siguiente mensaje será enviado a CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnModuleType, (int)guLanguage] = "Tipo de Módulo";

            gsLangArray[(int)cyrelinLangIndex.gnMostRecentExecutionEvent, (int)guLanguage] = "Evento de Ejecución más Reciente";

            gsLangArray[(int)cyrelinLangIndex.gnName, (int)guLanguage] = "Nombre";

            gsLangArray[(int)cyrelinLangIndex.gnNext, (int)guLanguage] = "Siguiente";

            gsLangArray[(int)cyrelinLangIndex.gnNo, (int)guLanguage] = "No";

            gsLangArray[(int)cyrelinLangIndex.gnNoLogin1, (int)guLanguage] = "&No Login";

            gsLangArray[(int)cyrelinLangIndex.gnNominal, (int)guLanguage] = "Nominal";

            gsLangArray[(int)cyrelinLangIndex.gnNone, (int)guLanguage] = "Ninguno";

            gsLangArray[(int)cyrelinLangIndex.gnNormalizedProgressReport, (int)guLanguage] = "Reporte de Progreso Normalizado";

            gsLangArray[(int)cyrelinLangIndex.gnNotepad1, (int)guLanguage] = "&Notepad";

            gsLangArray[(int)cyrelinLangIndex.gnNoTestplanLoaded, (int)guLanguage] = "Ningún Plan de Prueba Cargado";

            gsLangArray[(int)cyrelinLangIndex.gnNotRun, (int)guLanguage] = "No ha corrido";

            gsLangArray[(int)cyrelinLangIndex.gnOK, (int)guLanguage] = "OK";

            gsLangArray[(int)cyrelinLangIndex.gnOK1, (int)guLanguage] = "&OK";

            gsLangArray[(int)cyrelinLangIndex.gnOKCancel, (int)guLanguage] = "Cancelar OK";

            gsLangArray[(int)cyrelinLangIndex.gnOperator, (int)guLanguage] = "Operador";

            gsLangArray[(int)cyrelinLangIndex.gnOperator1, (int)guLanguage] = "Operador &1";

            gsLangArray[(int)cyrelinLangIndex.gnOperator10, (int)guLanguage] = "Operador 1&0";

            gsLangArray[(int)cyrelinLangIndex.gnOperator2, (int)guLanguage] = "Operador &2";

            gsLangArray[(int)cyrelinLangIndex.gnOperator3, (int)guLanguage] = "Operador &3";

            gsLangArray[(int)cyrelinLangIndex.gnOperator4, (int)guLanguage] = "Operador &4";

            gsLangArray[(int)cyrelinLangIndex.gnOperator5, (int)guLanguage] = "Operador &5";

            gsLangArray[(int)cyrelinLangIndex.gnOperator6, (int)guLanguage] = "Operador &6";

            gsLangArray[(int)cyrelinLangIndex.gnOperator7, (int)guLanguage] = "Operador &7";

            gsLangArray[(int)cyrelinLangIndex.gnOperator8, (int)guLanguage] = "Operador &8";

            gsLangArray[(int)cyrelinLangIndex.gnOperator9, (int)guLanguage] = "Operador &9";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorMessages, (int)guLanguage] = "Mensajes del Operador";

            gsLangArray[(int)cyrelinLangIndex.gnOperatorName, (int)guLanguage] = "Nombre del Operador";

            gsLangArray[(int)cyrelinLangIndex.gnOrder, (int)guLanguage] = "Ordenar";

            gsLangArray[(int)cyrelinLangIndex.gnPass, (int)guLanguage] = "Pasa";

            gsLangArray[(int)cyrelinLangIndex.gnPassCount, (int)guLanguage] = "Número de Pasados";

            gsLangArray[(int)cyrelinLangIndex.gnPassed, (int)guLanguage] = "Pasó";

            // Row 195 in Spanish, with one %1 and one space after the colon.
            gsLangArray[(int)cyrelinLangIndex.gnPassed1Param, (int)guLanguage] = "Pasó: %1";

            gsLangArray[(int)cyrelinLangIndex.gnPassedColon, (int)guLanguage] = "Pasó:";

            gsLangArray[(int)cyrelinLangIndex.gnPassedOpMsg, (int)guLanguage] = "El DBT pasó";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTests, (int)guLanguage] = "Pruebas Pasadas";

            gsLangArray[(int)cyrelinLangIndex.gnPassedTestsinHistory, (int)guLanguage] = "Pruebas Pasadas en Historia";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTCount, (int)guLanguage] = "Número de UUTs que pasaron";

            gsLangArray[(int)cyrelinLangIndex.gnPassedUUTsinhistory, (int)guLanguage] = "UUTs Pasados en la Historia";

            gsLangArray[(int)cyrelinLangIndex.gnPassFailStatus, (int)guLanguage] = "Estado de Pasa Falla";

            gsLangArray[(int)cyrelinLangIndex.gnPassword, (int)guLanguage] = "Password";

            gsLangArray[(int)cyrelinLangIndex.gnPath, (int)guLanguage] = "Ruta";

            gsLangArray[(int)cyrelinLangIndex.gnPause, (int)guLanguage] = "Pausar";

            gsLangArray[(int)cyrelinLangIndex.gnPause1, (int)guLanguage] = "&Pausar";

            gsLangArray[(int)cyrelinLangIndex.gnPaused, (int)guLanguage] = "Pausado";

            gsLangArray[(int)cyrelinLangIndex.gnPausedAtAllPositions, (int)guLanguage] = "Pausado en Todos";

            // Row 209 in Spanish, one %1 at the end.
            gsLangArray[(int)cyrelinLangIndex.gnPausedAtPosition1Param, (int)guLanguage] = "Pausado en %1";

            gsLangArray[(int)cyrelinLangIndex.gnPausedOpMsg, (int)guLanguage] = "Una pausa fué recibida por el plan de prueba";

            gsLangArray[(int)cyrelinLangIndex.gnPauseError, (int)guLanguage] = "Error de Pausa";

            gsLangArray[(int)cyrelinLangIndex.gnPauseErrorOpMsg, (int)guLanguage] = "El plan de prueba está detenido por razones desconocidas";

            gsLangArray[(int)cyrelinLangIndex.gnPauseOnFailureCount, (int)guLanguage] = "Pausa por Cantidad de Fallas";

            gsLangArray[(int)cyrelinLangIndex.gnPercentofUUTsPassed, (int)guLanguage] = "El porcentaje de DBT que han pasado";

            gsLangArray[(int)cyrelinLangIndex.gnPhone, (int)guLanguage] = "Teléfono";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseLoadTestplan, (int)guLanguage] = "Favor de Cargar el Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnPleaseScanTheNextBarCode, (int)guLanguage] = "Favor de rastrear el código de barra";

            gsLangArray[(int)cyrelinLangIndex.gnPosition, (int)guLanguage] = "Posición";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences, (int)guLanguage] = "Preferencias";

            gsLangArray[(int)cyrelinLangIndex.gnPreferences1, (int)guLanguage] = "&Preferencias";

            gsLangArray[(int)cyrelinLangIndex.gnPressRunorStep, (int)guLanguage] = "Oprima Correr o Paso";

            gsLangArray[(int)cyrelinLangIndex.gnPrint, (int)guLanguage] = "Imprimir";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport, (int)guLanguage] = "Imprimir Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnPrintReport1, (int)guLanguage] = "Imprimir Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnPrintTrace, (int)guLanguage] = "Imprimir Traceo";

            gsLangArray[(int)cyrelinLangIndex.gnProgrammaticLogin, (int)guLanguage] = "Entrada Programable";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReport, (int)guLanguage] = "Reporte de Progreso";

            gsLangArray[(int)cyrelinLangIndex.gnProgressReports, (int)guLanguage] = "Reportes de Progreso";

            gsLangArray[(int)cyrelinLangIndex.gnQuotes, (int)guLanguage] = "";

            gsLangArray[(int)cyrelinLangIndex.gnRandomSampled, (int)guLanguage] = "Muestra Aleatoria";

            gsLangArray[(int)cyrelinLangIndex.gnRead, (int)guLanguage] = "Leer";

            gsLangArray[(int)cyrelinLangIndex.gnReady, (int)guLanguage] = "Preparado";

            gsLangArray[(int)cyrelinLangIndex.gnReadyToTest, (int)guLanguage] = "Preparado para Probar";

            gsLangArray[(int)cyrelinLangIndex.gnReceivedMessage, (int)guLanguage] = "Mensaje Recibido";

            gsLangArray[(int)cyrelinLangIndex.gnReceiveCyreLinMessage, (int)guLanguage] = "El sigueinte mensaje fue recibido de CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnReport, (int)guLanguage] = "Reportar";

            gsLangArray[(int)cyrelinLangIndex.gnReportComment, (int)guLanguage] = "Comentario al Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions, (int)guLanguage] = "Excepciones del Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnReportExceptions1, (int)guLanguage] = "Reportar &Excepciones";

            gsLangArray[(int)cyrelinLangIndex.gnReportFailedTests1, (int)guLanguage] = "Reportar &Pruebas Fallidas";

            gsLangArray[(int)cyrelinLangIndex.gnReportMessage, (int)guLanguage] = "Mensaje del Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnReportOptions, (int)guLanguage] = "Opciones del Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnReportPassedTests, (int)guLanguage] = "Reportar &Pruebas Pasadas";

            gsLangArray[(int)cyrelinLangIndex.gnReports, (int)guLanguage] = "Reportes";

            gsLangArray[(int)cyrelinLangIndex.gnReportsandEvents, (int)guLanguage] = "Reportes y Eventos";

            gsLangArray[(int)cyrelinLangIndex.gnResponseMessage, (int)guLanguage] = "Mensaje de Respuesta";

            gsLangArray[(int)cyrelinLangIndex.gnResult, (int)guLanguage] = "Resultado";

            gsLangArray[(int)cyrelinLangIndex.gnRun, (int)guLanguage] = "Correr";

            gsLangArray[(int)cyrelinLangIndex.gnRun1, (int)guLanguage] = "&Correr";

            gsLangArray[(int)cyrelinLangIndex.gnRunAutomaticallyAfterBarCode, (int)guLanguage] = "Correr automaticamante luego del Codigo de Barra";

            gsLangArray[(int)cyrelinLangIndex.gnRunCount, (int)guLanguage] = "Número de corridas";

            gsLangArray[(int)cyrelinLangIndex.gnRunFailed, (int)guLanguage] = "Corrida Falló";

            gsLangArray[(int)cyrelinLangIndex.gnRunning, (int)guLanguage] = "Corriendo";

            gsLangArray[(int)cyrelinLangIndex.gnRunningOpMsg, (int)guLanguage] = "El sistema está corriendo";

            // Row 255 in Spanish, again with a bare percent sign that no format call alters.
            gsLangArray[(int)cyrelinLangIndex.gnSampleRatePerCent, (int)guLanguage] = "Paso de muestreo (%)";

            gsLangArray[(int)cyrelinLangIndex.gnScan, (int)guLanguage] = "Rastrear";

            gsLangArray[(int)cyrelinLangIndex.gnScanBarCode, (int)guLanguage] = "Rastrear el Código de Barra";

            gsLangArray[(int)cyrelinLangIndex.gnSelectanewVariant, (int)guLanguage] = "Seleccionar una Nueva Variante";

            gsLangArray[(int)cyrelinLangIndex.gnSelectthelanguagetobedisplayed, (int)guLanguage] = "Seleccione el lenguaje a mostrar";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant, (int)guLanguage] = "Seleccionar Variante";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariant1, (int)guLanguage] = "Seleccionar &Variante...";

            gsLangArray[(int)cyrelinLangIndex.gnSelectVariantFailed, (int)guLanguage] = "Seleccionar Variante Falló";

            gsLangArray[(int)cyrelinLangIndex.gnSendMessagetoCyreLin, (int)guLanguage] = "El siguiente mensaje sera enviado a CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCode, (int)guLanguage] = "Codigo de Barra Serial";

            gsLangArray[(int)cyrelinLangIndex.gnSerialBarCodePresent, (int)guLanguage] = "Codigo de Barra Serial Presente";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumber, (int)guLanguage] = "Número de Serie";

            gsLangArray[(int)cyrelinLangIndex.gnSerialNumberofUUT, (int)guLanguage] = "Número de Serie de la UBP";

            gsLangArray[(int)cyrelinLangIndex.gnShortDescription, (int)guLanguage] = "Descripción Corta";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport, (int)guLanguage] = "Mostrar Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnShowReport1, (int)guLanguage] = "Mos&trar Reporte";

            gsLangArray[(int)cyrelinLangIndex.gnSince, (int)guLanguage] = "Desde";

            // Row 272 in Spanish, one %1 at the end.
            gsLangArray[(int)cyrelinLangIndex.gnSince1param, (int)guLanguage] = "Desde: %1";

            gsLangArray[(int)cyrelinLangIndex.gnSinceColon, (int)guLanguage] = "Desde:";

            gsLangArray[(int)cyrelinLangIndex.gnSinceTip, (int)guLanguage] = "La fecha y hora desde el último RESET de éstos datos";

            gsLangArray[(int)cyrelinLangIndex.gnSkip, (int)guLanguage] = "Saltarse";

            gsLangArray[(int)cyrelinLangIndex.gnSpanish, (int)guLanguage] = "Español";

            gsLangArray[(int)cyrelinLangIndex.gnSpecialLogin1, (int)guLanguage] = "Login especial";

            gsLangArray[(int)cyrelinLangIndex.gnSpecificationNumber, (int)guLanguage] = "Número de Especificación";

            gsLangArray[(int)cyrelinLangIndex.gnStandardLogIn1, (int)guLanguage] = "Log&In Normal";

            gsLangArray[(int)cyrelinLangIndex.gnStart, (int)guLanguage] = "Comienzo";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture1, (int)guLanguage] = "Comienza un Ejecutivo de Prueba para la Fixtura 1";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture2, (int)guLanguage] = "Comienza un Ejecutivo de Prueba para la Fixtura 2";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture3, (int)guLanguage] = "Comienza un Ejecutivo de Prueba para la Fixtura 3";

            gsLangArray[(int)cyrelinLangIndex.gnStartFixture4, (int)guLanguage] = "Comienza un Ejecutivo de Prueba para la Fixtura 4";

            gsLangArray[(int)cyrelinLangIndex.gnStartTime, (int)guLanguage] = "Tiempo de Comienzo";

            gsLangArray[(int)cyrelinLangIndex.gnStatisticsStatusbar1, (int)guLanguage] = "Barra de Estado de &Estadística";

            gsLangArray[(int)cyrelinLangIndex.gnStep, (int)guLanguage] = "Paso";

            gsLangArray[(int)cyrelinLangIndex.gnStep1, (int)guLanguage] = "Pa&so";

            gsLangArray[(int)cyrelinLangIndex.gnStepAtAllPositions, (int)guLanguage] = "Paso en Cada Uno";

            // Row 290 in Spanish, one %1 at the end.
            gsLangArray[(int)cyrelinLangIndex.gnStepAtPosition1Param, (int)guLanguage] = "Paso en %1";

            gsLangArray[(int)cyrelinLangIndex.gnStepPause, (int)guLanguage] = "Pausa por Paso";

            gsLangArray[(int)cyrelinLangIndex.gnStepPauseOpMsg, (int)guLanguage] = "El sistema está parado por ejecución a paso";

            gsLangArray[(int)cyrelinLangIndex.gnStop, (int)guLanguage] = "Alto";

            gsLangArray[(int)cyrelinLangIndex.gnStop1, (int)guLanguage] = "&Alto";

            gsLangArray[(int)cyrelinLangIndex.gnStopFailed, (int)guLanguage] = "Alto Falló";

            gsLangArray[(int)cyrelinLangIndex.gnStopped, (int)guLanguage] = "Parado";

            gsLangArray[(int)cyrelinLangIndex.gnStoppedOpMsg, (int)guLanguage] = "El plan de prueba está parado";

            gsLangArray[(int)cyrelinLangIndex.gnStopTime, (int)guLanguage] = "Tiempo de Alto";

            gsLangArray[(int)cyrelinLangIndex.gnStopTip, (int)guLanguage] = "Detiene el Programa de Interfase de Usuario";

            gsLangArray[(int)cyrelinLangIndex.gnString, (int)guLanguage] = "Cadena";

            gsLangArray[(int)cyrelinLangIndex.gnSuccess, (int)guLanguage] = "Exito";

            gsLangArray[(int)cyrelinLangIndex.gnSymbolTables1, (int)guLanguage] = "Ta&bla de Simbolos";

            gsLangArray[(int)cyrelinLangIndex.gnSystem, (int)guLanguage] = "Sistema";

            gsLangArray[(int)cyrelinLangIndex.gnSystemData, (int)guLanguage] = "Datos del Sistema";

            gsLangArray[(int)cyrelinLangIndex.gnSystemStatus, (int)guLanguage] = "Estado del Sistema";

            gsLangArray[(int)cyrelinLangIndex.gnTag, (int)guLanguage] = "Etiqueta";

            gsLangArray[(int)cyrelinLangIndex.gnTest, (int)guLanguage] = "Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTest1Param, (int)guLanguage] = "Prueba: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestColon, (int)guLanguage] = "Prueba:";

            gsLangArray[(int)cyrelinLangIndex.gnTested1param, (int)guLanguage] = "Probado: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestedColon, (int)guLanguage] = "Probado:";

            gsLangArray[(int)cyrelinLangIndex.gnTestedUUTCount, (int)guLanguage] = "Número de UUTs Probados";

            gsLangArray[(int)cyrelinLangIndex.gnTestEventsEnabled, (int)guLanguage] = "Eventos de Prueba Habilitados";

            gsLangArray[(int)cyrelinLangIndex.gnTestExecSL, (int)guLanguage] = "TestExec SL";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoCode, (int)guLanguage] = "Código para Info de la Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestInfoSring, (int)guLanguage] = "Cadena para Info de la Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTesting, (int)guLanguage] = "Probando";

            gsLangArray[(int)cyrelinLangIndex.gnTestingOpMsg, (int)guLanguage] = "El sistema esta probando";

            gsLangArray[(int)cyrelinLangIndex.gnTestIsEventGenerator, (int)guLanguage] = "Testls...Generador de Eventos";

            gsLangArray[(int)cyrelinLangIndex.gnTestN, (int)guLanguage] = "Prueba: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestOverview, (int)guLanguage] = "Revista de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplan1Param, (int)guLanguage] = "Plan de Prueba: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanBarCode, (int)guLanguage] = "Código de Barra del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanColon, (int)guLanguage] = "Configuración del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanConfiguration, (int)guLanguage] = "Configuración del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanDescription, (int)guLanguage] = "Descripción del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecution, (int)guLanguage] = "Ejecución del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanExecutionHistory, (int)guLanguage] = "Historia de Ejecucion del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanHalting, (int)guLanguage] = "Parando el Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanLooping, (int)guLanguage] = "Plan de Prueba en un Lazo";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanName, (int)guLanguage] = "Nombre del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanNameTip, (int)guLanguage] = "Nombe del Pland de Prueba cargado";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanProgress, (int)guLanguage] = "Progreso del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisionInformation, (int)guLanguage] = "Informacion sobre la Revision del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanRevisions1, (int)guLanguage] = "Revisiones del &Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestplanStatus, (int)guLanguage] = "Estado del Plan de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestReportEvents, (int)guLanguage] = "Eventos del Reporte de Pruebas";

            gsLangArray[(int)cyrelinLangIndex.gnTestStationID, (int)guLanguage] = "ID de Estación de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus, (int)guLanguage] = "Estado de la Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestStatus1, (int)guLanguage] = "&Estado de la Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestSummary, (int)guLanguage] = "Resumen de Prueba";

            gsLangArray[(int)cyrelinLangIndex.gnTestTime, (int)guLanguage] = "Tiempo de Prueba";

            // Row 343 in Spanish, with both markers and %1 before %2 as in the other columns.
            gsLangArray[(int)cyrelinLangIndex.gnTestTOnPositionP, (int)guLanguage] = "Prueba: %1 en %2";

            gsLangArray[(int)cyrelinLangIndex.gnThroughputMultiplier, (int)guLanguage] = "Multiplicador de Paso";

            gsLangArray[(int)cyrelinLangIndex.gnTimeColon, (int)guLanguage] = "Hora:";

            gsLangArray[(int)cyrelinLangIndex.gnTimeout, (int)guLanguage] = "Tiempo se acabó";

            gsLangArray[(int)cyrelinLangIndex.gnToolbar1, (int)guLanguage] = "Barra&deHerramientas";

            gsLangArray[(int)cyrelinLangIndex.gnTools1, (int)guLanguage] = "&Herramientas";

            gsLangArray[(int)cyrelinLangIndex.gnTotalExecutionCount, (int)guLanguage] = "Número Total de Ejecuciones";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTested, (int)guLanguage] = "Total de Probados";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTested1Param, (int)guLanguage] = "Total de Probados: %1";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedColon, (int)guLanguage] = "Probado Total:";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestedTip, (int)guLanguage] = "Número total de UBPs probadas.";

            gsLangArray[(int)cyrelinLangIndex.gnTotalTestsinHistory, (int)guLanguage] = "Total de Pruebas en Historia";

            // Cell [355, 3]. As in the other columns, row 355 and row 110 are plain labels that a
            // caller selects itself.
            gsLangArray[(int)cyrelinLangIndex.gnTTRUE, (int)guLanguage] = "Correcto";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinConfiguration, (int)guLanguage] = "Configuración de CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnCyreLinError, (int)guLanguage] = "Error de CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnCyrelinOperatorInterfaceConfiguration, (int)guLanguage] = "Configuración de la Interfase de Usuario del CyreLin";

            gsLangArray[(int)cyrelinLangIndex.gnUnknownVariantOpmsg, (int)guLanguage] = "Variante Desconocida";

            gsLangArray[(int)cyrelinLangIndex.gnUnMatchedBarCode, (int)guLanguage] = "Se leyó un código de barra, pero no se encontró una entrada igual en el registro de DBP";

            gsLangArray[(int)cyrelinLangIndex.gnUnRecoverableException, (int)guLanguage] = "ExcepciónIrrecuperable";

            gsLangArray[(int)cyrelinLangIndex.gnUnrecoverableExceptionOpMsg, (int)guLanguage] = "Se encontró una excepción, y no fue posible recuperarse.";

            gsLangArray[(int)cyrelinLangIndex.gnUnsuccessfulVariantSelect, (int)guLanguage] = "La variante %1 NO pudo ser seleccionada ";

            gsLangArray[(int)cyrelinLangIndex.gnUpdatebyTimer, (int)guLanguage] = "Actualización por Cronómetro";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDate, (int)guLanguage] = "Fecha de la Actualización";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateDetail, (int)guLanguage] = "Detalles de Actualización";

            // Row 367 in Spanish. There is no full stop after %2, so Right returns 0 characters
            // after that marker and the value ends the string.
            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalError, (int)guLanguage] = "El intervalo de actualización debe estar entre %1 y %2";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateIntervalmilliseconds, (int)guLanguage] = "Actualizar Intervalos (milisegundos)";

            gsLangArray[(int)cyrelinLangIndex.gnUpdateParameters, (int)guLanguage] = "Actualizar Parametros";

            gsLangArray[(int)cyrelinLangIndex.gnUserField2, (int)guLanguage] = "Campo de Usuario 2";

            gsLangArray[(int)cyrelinLangIndex.gnUserField3, (int)guLanguage] = "Campo de Usuario 3";

            gsLangArray[(int)cyrelinLangIndex.gnUserField4, (int)guLanguage] = "Campo de Usuario 4";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessage, (int)guLanguage] = "Mensaje de Usuario";

            gsLangArray[(int)cyrelinLangIndex.gnUserMessages, (int)guLanguage] = "Mensajes del Usuario";

            gsLangArray[(int)cyrelinLangIndex.gnUUT, (int)guLanguage] = "DBP";

            gsLangArray[(int)cyrelinLangIndex.gnUUT1Param, (int)guLanguage] = "UBP: %1";

            gsLangArray[(int)cyrelinLangIndex.gnUUTColon, (int)guLanguage] = "UBP:";

            gsLangArray[(int)cyrelinLangIndex.gnUUTFailedTip, (int)guLanguage] = "El número de UBPs que han fallado.";

            gsLangArray[(int)cyrelinLangIndex.gnUUTNameTip, (int)guLanguage] = "El nombre de la UBP";

            gsLangArray[(int)cyrelinLangIndex.gnUUTPassedTip, (int)guLanguage] = "El número de UBPs que han pasado";

            gsLangArray[(int)cyrelinLangIndex.gnUUTRegistryError, (int)guLanguage] = "No se pudo encontrar el codigo de barra %1 en la collección de DBPs registrados. Trate de leer el codigo de barra otra vez.  Si este problema persiste, asegúrese de que el código de barra aparece en la sección DBP Reg del archivo tstexcls.ini";

            gsLangArray[(int)cyrelinLangIndex.gnVariant, (int)guLanguage] = "Variante";

            // Row 383 in Spanish, one %1.
            gsLangArray[(int)cyrelinLangIndex.gnVariant1Param, (int)guLanguage] = "Variante: %1";

            gsLangArray[(int)cyrelinLangIndex.gnVariantColon, (int)guLanguage] = "Variante:";

            gsLangArray[(int)cyrelinLangIndex.gnVariants, (int)guLanguage] = "Variantes";

            gsLangArray[(int)cyrelinLangIndex.gnVersion, (int)guLanguage] = "Versión";

            gsLangArray[(int)cyrelinLangIndex.gnView1, (int)guLanguage] = "&Vista";

            gsLangArray[(int)cyrelinLangIndex.gnWillExecute, (int)guLanguage] = "Ejecutará";

            gsLangArray[(int)cyrelinLangIndex.gnWrite, (int)guLanguage] = "Escribir";

            gsLangArray[(int)cyrelinLangIndex.gnYes, (int)guLanguage] = "Sí";

            gsLangArray[(int)cyrelinLangIndex.gnYesOrNo, (int)guLanguage] = "Sí o No";

            gsLangArray[(int)cyrelinLangIndex.gnYield, (int)guLanguage] = "Resultado";

            // Row 393 in Spanish, one %1.
            gsLangArray[(int)cyrelinLangIndex.gnYield1param, (int)guLanguage] = "Resultado: %1";

            gsLangArray[(int)cyrelinLangIndex.gnYieldColon, (int)guLanguage] = "Resultado:";

            // Last assignment of the fill, cell [395, 3].
            gsLangArray[(int)cyrelinLangIndex.gnYieldTip, (int)guLanguage] = "El simple resultado de esta sesion";
            // Restores the language that was current on entry, so after the fill LangLookup reads
            // the same column as before. If guLanguage was 0 on entry it is 0 again, and lookups
            // keep reading column 0 until a caller sets a real language.
            guLanguage = SaveLangIndex;
        }

        // '-------------------------------------------------------------

        private static string Replace_Renamed(ref string InputString_Renamed, ref string SearchString, ref string InsertString)
        {
            // Replaces every occurrence of SearchString in InputString_Renamed with InsertString,
            // scanning left to right with the 1-based Visual Basic string functions, and returns
            // the new string. None of the ref parameters is assigned, so the caller's variables
            // keep their values; ref only means callers must pass variables rather than literals.
            string TempLeft, TempString, TempRight;
            // Starts from the caller's string; reassigning TempString inside the loop never
            // changes the caller's InputString_Renamed.
            TempString = InputString_Renamed;
            // InStr positions start at 1, so 1 means the first character. InStr returns 0 when no
            // match is found at or after the start position, including when the start lies past
            // the end of the string, and that 0 ends the loop.
            int SearchStart = 1;
            // The search uses CompareMethod.Binary, so it is case-sensitive: "%1" matches, but a
            // differently cased marker would not. Each pass searches from just after the text
            // inserted by the previous pass, so inserted text is not searched again.
            while (Strings.InStr(SearchStart, TempString, SearchString, CompareMethod.Binary) != 0)
            {
                // Everything before the match: InStr gives the 1-based position p of the first
                // match at or after SearchStart, and Left takes p - 1 characters. For "Test: %1 at
                // %2" searched for "%1", p is 7 and Left keeps "Test: ".
                TempLeft = Strings.Left(TempString, Strings.InStr(SearchStart, TempString, SearchString, CompareMethod.Binary) - 1);
                // Everything after the match: the string has Len characters and the match covers
                // positions p to p + Len(SearchString) - 1, so Right takes Len - p -
                // Len(SearchString) + 1 characters. In the same example that is 14 - 7 - 2 + 1 =
                // 6, giving " at %2".
                TempRight = Strings.Right(TempString, Strings.Len(TempString) - Strings.InStr(SearchStart, TempString, SearchString, CompareMethod.Binary) - Strings.Len(SearchString) + 1);
                // Joins the pieces with the new value in the gap. The three InStr calls above all
                // see the same TempString and SearchStart, so they agree on one match position.
                TempString = TempLeft + InsertString + TempRight;
                // The next search starts right after the inserted value: with "A" as the insert, 6
                // + 1 + 1 = 8, so the search resumes in "Test: A at %2" at the space after A and
                // finds no further %1. A marker such as %10 would be matched by %1, leaving its 0
                // after the inserted value.
                SearchStart = Strings.Len(TempLeft) + Strings.Len(InsertString) + 1;
            }

            // When no match was found, the loop body never ran and the input string is returned as
            // it came in.
            return TempString;
        }

        // '-------------------------------------------------------------

        public static string cyrelinFormatString1(ref string InputString_Renamed, ref string InsertString1)
        {
            // Fills only %1, with one call to Replace_Renamed; any %2 or %3 in the text is
            // returned as is.
            string SearchString;
            // The marker is held in a local variable because Replace_Renamed takes it by ref, and
            // a string literal cannot be passed by ref.
            SearchString = "%1";
            // Returns the result of the single pass; InputString_Renamed and InsertString1 are
            // passed through by ref and are not altered.
            return Replace_Renamed(ref InputString_Renamed, ref SearchString, ref InsertString1);
        }

        // '--------------------------------------------------------------

        public static string cyrelinFormatString2(ref string InputString_Renamed, ref string InsertString1, ref string InsertString2)
        {
            // Fills %1 and then %2 with two Replace_Renamed passes, the second working on the
            // output of the first.
            string TempString, SearchString;
            SearchString = "%1";
            // First pass. If InsertString1 itself contains %2, that text becomes part of
            // TempString, and the second pass will replace it too, because its search starts again
            // at position 1.
            TempString = Replace_Renamed(ref InputString_Renamed, ref SearchString, ref InsertString1);
            // The same local can be reused for the next marker because Replace_Renamed never
            // writes back into its ref parameters.
            SearchString = "%2";
            // Second pass over the already filled text. Example: "Test: %1 at %2" with "A" and "3"
            // becomes "Test: A at %2" after the first pass and "Test: A at 3" here.
            return Replace_Renamed(ref TempString, ref SearchString, ref InsertString2);
        }

        // '---------------------------------------------------------------

        public static string cyrelinFormatString3(ref string InputString_Renamed, ref string InsertString1, ref string InsertString2, ref string InsertString3)
        {
            // Same chain as cyrelinFormatString2 with a third pass for %3. None of the texts
            // written by InitializeLangArray contains %3, so for those texts the third pass finds
            // nothing and returns its input.
            string TempString, SearchString;
            SearchString = "%1";
            // Pass for %1; a %2 or %3 inside InsertString1 is left in place for the later passes
            // to replace.
            TempString = Replace_Renamed(ref InputString_Renamed, ref SearchString, ref InsertString1);
            SearchString = "%2";
            // Pass for %2 on the result of the first pass. A %1 inside InsertString2 is not
            // replaced, since the %1 pass has already run.
            TempString = Replace_Renamed(ref TempString, ref SearchString, ref InsertString2);
            SearchString = "%3";
            // Last pass, for %3; the string it returns is the final result.
            return Replace_Renamed(ref TempString, ref SearchString, ref InsertString3);
        }

        // '["When looking up a language dependent message, this function will be called, and
        // '" it will do the lookup.  It checks to see if the results back from the lookup is zero length,"]
        // '["If so, it will return the item in the default language ]
        public static string LangLookup(ref short StringID)
        {
            // Returns the text for row StringID in the current language, or in guDefaultLanguage
            // when the current cell is null or empty. StringID must be a row from 0 to
            // MAX_MESSAGES (400) and both language fields must lie from 0 to MAX_LANG (5), or the
            // array access throws IndexOutOfRangeException. It is passed by ref, so callers hold
            // the cast enum value in a short variable first; the method never changes it.
            string TempString;
            // Direct read of the cell for the current column; a row with no text in that language
            // gives null here.
            TempString = gsLangArray[StringID, (int)guLanguage];
            // Strings.Len returns 0 for both null and a string with no characters, so both a
            // missing cell and one holding no text take the fallback. Example: guLanguage =
            // NewLanguage (4), guDefaultLanguage = English (1), StringID = 175: cell [175, 4] is
            // null, so cell [175, 1] is read and "OK" is returned.
            if (Strings.Len(TempString) == 0)
                TempString = gsLangArray[StringID, (int)guDefaultLanguage];
            // Only one fallback step is taken: if the default-language cell is also null or empty,
            // that value is returned as it is, so a caller can receive null when neither column
            // holds the row.
            return TempString;
        }
    }

}
