' Reads the volume serial number of drive C: through the Win32 GetVolumeInformation call and
' returns it as an integer. The volume label and file-system name are also filled into
' 256-character buffers but then dropped. Only the serial number, received by reference, leaves
' the function, and 0 is returned both when the call fails and when the serial itself is zero.
Imports System.Text
Imports System.Runtime.InteropServices
Module DiskInformation

    'Declaração da Api para o Windows
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" Alias _
     "GetVolumeInformation" (ByVal lpRootPathName As String, ByVal _
      lpVolumeNameBuffer As StringBuilder, ByVal nVolumeNameSize As _
       Integer, ByRef lpVolumeSerialNumber As Integer, ByRef _
        lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags _
         As Integer, ByVal lpFileSystemNameBuffer As StringBuilder, _
          ByVal nFileSystemNameSize As Integer) As Boolean

    Public Function getDiskInfo() As Integer

        Dim lpRootPathName As String
        Dim lpVolumeNameBuffer As StringBuilder
        Dim lpFileSystemNameBuffer As StringBuilder

        'Variaveis para Retorno da Função
        Dim Retorno As Boolean
        Dim lpMaximumComponentLength As Int32
        Dim lpFileSystemFlags As Int32
        Dim SerialNumber As Int32
        Dim ArrayInformation(4) As String
        lpRootPathName = "C:\"

        ' Each capacity of 256 matches the size argument passed for that buffer, so the API is
        ' never told a buffer is larger than it is.
        lpVolumeNameBuffer = New StringBuilder(256)
        lpFileSystemNameBuffer = New StringBuilder(256)

        'Apontamento dos Elementos do Array
        SerialNumber = 0
        lpMaximumComponentLength = 0
        lpFileSystemFlags = 0
        ArrayInformation(0) = ""
        ArrayInformation(1) = ""
        ArrayInformation(2) = ""
        ArrayInformation(3) = ""
        ArrayInformation(4) = ""

        'Caso retorne True, ou seja, Executada com Sucesso
        Retorno = GetVolumeInformation(lpRootPathName, lpVolumeNameBuffer, 256, SerialNumber, lpMaximumComponentLength, lpFileSystemFlags, lpFileSystemNameBuffer, 256)
        If Retorno = True Then
            ' The serial is an unsigned 32-bit value held in a signed Int32, so a serial with its
            ' top bit set comes back negative.
            Return SerialNumber


        End If
        Return 0
    End Function

End Module
