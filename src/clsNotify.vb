''' <summary>
''' Holds a set of freely readable and writable fields, mostly Boolean flags plus page counts, a
''' date, a path and a few object references. Every field name starts with a prefix and an
''' underscore, which groups the fields. The class has no methods, so when each value is set, read
''' or reset is left entirely to the code that uses it.
''' </summary>
Friend Class clsNotify

    Friend All_mblnChangingVsb As Boolean
    Friend Break_mblnMusicDone As Boolean
    Friend CompileMedia_mblnLoadStandard As Boolean
    Friend ExportDB_mblnLoadStandard As Boolean
    Friend ExportSwap_mblnLoadStandard As Boolean
    Friend Filter_mblnMdiChild As Boolean
    Friend FilterModal_mblnFilterFormAutoScaleModeDpi As Boolean
    ''' <summary>
    ''' Created together with each clsNotify instance, so it is never Nothing unless it is replaced.
    ''' </summary>
    Friend Frame_mAction As New clsFrameAction
    Friend Frame_mblnMonoLang As Boolean
    Friend Frame_mblnShutDown As Boolean
    Friend Frame_mblnLoginLoaded As Boolean
    Friend Login_mintCommandLineArgsIndex As Integer = 0
    Friend MediaTypeSources_mblnDirectXFailed As Boolean = False
    Friend MedNotFound_mblnDisabled As Boolean
    Friend PrintCard_mintNPages As Integer
    Friend PrintCard_mblnLoadStandard As Boolean
    Friend PrintCross_mblnLoadStandardCross As Boolean
    Friend PrintCross_mblnLoadStandardSearch As Boolean
    Friend PrintDoc_mblnLoadStandard As Boolean
    Friend PrintDoc_mintNPages As Integer
    Friend PrintList_mintNPages As Integer
    Friend PrintList_mblnLoadStandard As Boolean
    Friend SmartAudio_mblnLoadStandard As Boolean
    Friend SmartMobile_mblnLoadStandard As Boolean
    Friend TextFile_mblnImport As Boolean
    Friend TextFile_mblnLoadStandardTx As Boolean
    Friend Train_mdtmSaveUnitDate As Date
    Friend Train_mstrSaveUnitPathFile As String
    ''' <summary>
    ''' Object fields without an initializer, such as this one and UpdateLoad_mUpdateInfo, start as
    ''' Nothing until assigned.
    ''' </summary>
    Friend Train_mSysGroup As clsSysGroup
    Friend Training_mblnCheat As Boolean
    Friend TutUnit_mblnNextUnit As Boolean
    Friend UpdateLoad_mUpdateInfo As clsUpdateInfo

End Class
