Option Strict Off
Option Explicit On

''' <summary>
''' The operator interface's configuration: the options the forms read, the language, and the
''' captions that follow the language.
''' </summary>
Module modConfiguration

    ''' <summary>The number of UUT positions the operator interface displays.</summary>
    Public Const up_UUTCOUNTMAX As Short = 30

    ''' <summary>Ids of the user defined messages the testplan sends to the operator interface.</summary>
    Public Enum enumCyreLinUserMessageType
        ''' <summary>
        ''' Each member after the first takes the next integer, so the 15 ids run from 50001 to
        ''' 50015. Inserting a member shifts every later id. frmPreDefinedCyreLinUserMessages shows
        ''' only ids that are not in this enum.
        ''' </summary>
        ID_USERDEFINED_TPLOADSTARTED = 50001
        ID_USERDEFINED_TPLOADSUCCEEDED
        ID_USERDEFINED_TPLOADFAILED
        ID_USERDEFINED_TPUNLOADSTARTED
        ID_USERDEFINED_TPUNLOADSUCCEEDED
        ID_USERDEFINED_UUTSTARTED
        ID_USERDEFINED_UUTSUCCEEDED
        ID_USERDEFINED_UUTFAILED
        ID_USERDEFINED_TPABORTDONEOK
        ID_USERDEFINED_TPSTOPDONEOK
        ID_USERDEFINED_TPABORTFAILED
        ID_USERDEFINED_BARCODESUCCESS
        ID_USERDEFINED_BARCODEFAILURE
        ID_USERDEFINED_UUTSERIALNUMBERS
        ID_USERDEFINED_UUTXOUTFLAGS
    End Enum

    ''' <summary>
    ''' These options are False until Configure runs. gbCyreLinDebugEvents is the flag tested in
    ''' frmMain's engine event handlers.
    ''' </summary>
    Public gbCyreLinDebugEvents As Boolean
    Public gbCyreLinSharedIO As Boolean
    Public gbCyreLinTestplanTimeEnabled As Boolean
    Public gbSerialBoxBarCode As Boolean
    Public gbStripPrinterAvailable As Boolean
    Public gbAutoPrintPass As Boolean
    Public gbAutoPrintNonPass As Boolean
    Public gbWedgeKeyboardBarCode As Boolean

    Public gdtTestplanStartTime As Date
    Public gdtTestplanStopTime As Date

    Public gfrmCyreLinSharedIO As frmCyreLinSharedIO
    Public gfrmSerialBoxBarCode As frmSerialBarCode
    Public gfrmStripPrinter As frmStripPrinter

    Public sCurrentTestExecuting As String
    Public sCurrentUUTPosition As String

    ''' <summary>Sets the options and the language of this station.</summary>
    Public Sub Configure()
        ' Every option is set explicitly, so calling Configure again resets any change made since.
        ' Of these options, only the testplan time ends up enabled.
        gbCyreLinDebugEvents = False
        gbCyreLinSharedIO = False
        gbCyreLinTestplanTimeEnabled = True
        gbSerialBoxBarCode = False
        gbStripPrinterAvailable = False
        gbAutoPrintPass = False
        gbAutoPrintNonPass = False
        gbWedgeKeyboardBarCode = False
        ' The current language and the default language are both set to English.
        guLanguage = TxSLOPUIInterfaceLanguage.English
        guDefaultLanguage = TxSLOPUIInterfaceLanguage.English
    End Sub

    ''' <summary>Puts the captions of the main form's controls into the current language.</summary>
    Public Sub UpdateControlCaptions()
        ' Each caption is looked up with LangLookup when this runs, so after a language change it
        ' must run again for the captions to follow. The UUT frame captions are set in
        ' CreateUutDisplayControlArray, not here.
        With frmMain
            .cmdLogin.Text = LangLookup(cyrelinLangIndex.gnLogin1)
            .cmdLoadTestplan.Text = LangLookup(cyrelinLangIndex.gnLoadTestplan1)
            .cmdSelectVariant.Text = LangLookup(cyrelinLangIndex.gnSelectVariant1)
            .cmdCyreLinExit.Text = LangLookup(cyrelinLangIndex.gnExit1)
            .cmdRun.Text = LangLookup(cyrelinLangIndex.gnRun1)
            .cmdStop.Text = LangLookup(cyrelinLangIndex.gnStop1)
            .cmdAbort.Text = LangLookup(cyrelinLangIndex.gnAbort1)
            .cmdEnableAll.Text = LangLookup(cyrelinLangIndex.gnEnableAll)
            .cmdDisableAll.Text = LangLookup(cyrelinLangIndex.gnDisableAll)
            .cmdClearAllSerialNumbers.Text = LangLookup(cyrelinLangIndex.gnClearAllSerialNumbers)
            .lblBarCode.Text = LangLookup(cyrelinLangIndex.gnTestplanBarCode)
            .fraCyreLinConfiguration.Text = LangLookup(cyrelinLangIndex.gnTestplanConfiguration)
            .fraExecution.Text = LangLookup(cyrelinLangIndex.gnTestplanExecution)
            .fraSystemStatus.Text = LangLookup(cyrelinLangIndex.gnSystemStatus)
            .fraReport.Text = LangLookup(cyrelinLangIndex.gnReport)
        End With
    End Sub

End Module
