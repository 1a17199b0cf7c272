''' <summary>
''' Exposes a COM DLL's DllRegisterServer export as RegMyServerObject, so calling it registers that
''' server.
''' </summary>
Module Module1

    Declare Function RegMyServerObject Lib "C:\Windows\system32\ASPJPEG.dll" Alias "DllRegisterServer" () As Integer

End Module
