''' <summary>
''' The C functions of the scanner's SDK library. Each String is a buffer passed ByVal, which the
''' library fills; each returns 0 on success.
''' </summary>
Module ExcellaFunctions
    ' Empty, not Nothing, until a scanner is found: Mono cannot pass Nothing to the library as a ByVal String.
    Public ExcellaDeviceName As String = ""
    Public bDeviceOpened As Boolean

    Public Declare Ansi Function MTMICRGetDevice Lib "mtxmlmcr.dll" (ByVal intIndex As Integer, ByVal strDeviceName As String) As Integer
    Public Declare Ansi Function MTMICROpenDevice Lib "mtxmlmcr.dll" (ByVal strDeviceName As String) As Integer
    Public Declare Ansi Function MTMICRCloseDevice Lib "mtxmlmcr.dll" (ByVal strDeviceName As String) As Integer
    Public Declare Ansi Function MTMICRSetValue Lib "mtxmlmcr.dll" (ByVal strSettings As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByRef intLength As Integer) As Integer
    Public Declare Ansi Function MTMICRSetIndexValue Lib "mtxmlmcr.dll" (ByVal strSettings As String, ByVal strSection As String, ByVal strKey As String, ByVal intIndex As Integer, ByVal strValue As String, ByRef intLength As Integer) As Integer
    Public Declare Ansi Function MTMICRProcessCheck Lib "mtxmlmcr.dll" (ByVal strDeviceName As String, ByVal strSettings As String, ByVal strResult As String, ByRef intLength As Integer) As Integer
    Public Declare Ansi Function MTMICRGetValue Lib "mtxmlmcr.dll" (ByVal strResult As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByRef intLength As Integer) As Integer
    Public Declare Ansi Function MTMICRGetIndexValue Lib "mtxmlmcr.dll" (ByVal strResult As String, ByVal strSection As String, ByVal strKey As String, ByVal intIndex As Integer, ByVal strValue As String, ByRef intLength As Integer) As Integer
    Public Declare Ansi Function MTMICRGetImage Lib "mtxmlmcr.dll" (ByVal strDeviceName As String, ByVal strImageURL As String, ByVal strImage As String, ByRef intLength As Integer) As Integer
End Module
