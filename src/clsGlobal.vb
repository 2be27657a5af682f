''' <summary>
''' This is process-wide shared state with no synchronisation. g_arrFieldFormats must be assigned
''' before LoadFormat runs, because LoadFormat calls Clear on it.
''' </summary>
Public Class clsGlobal
    Public Shared g_strApplicationPath As String
    Public Shared g_blnPauseTimer As Boolean
    Public Shared g_blnIsBusy As Boolean

    Public Shared g_strPredefinedFormatPath As String
    Public Shared g_strFormatFilePathInUse As String
    Public Shared g_strFormatFilePath As String

    Public Shared g_strImageSettingFilePath As String

    Public Shared g_strPredefinedMSRFormatPath As String
    Public Shared g_strMSRFormatFilePathInUse As String
    Public Shared g_strMSRFormatFilePath As String

    Public Shared g_strFinalFormat As String
    Public Shared g_strChequeNoFormat As String
    Public Shared g_strBSBFormat As String
    Public Shared g_strAccNoFormat As String
    Public Shared g_arrFieldFormats As ArrayList

    Public Shared g_strCheckReadingTimeout As String
    Public Shared g_objMSR As clsMSR
    Public Shared g_strMSRReadingTimeout As String

    Public Shared g_strImagePath As String
    Public Shared g_strImageFileNameForDisplay As String
    Public Shared g_strImageFileName As String

    Public Shared g_dtExpiredDate As Date

End Class
