' Wraps the kernel32 version queries. Two GetVersionExA declarations take OSVERSIONINFO as a class
' or as a structure. InternalGetVersion sets the size field itself, then falls back to bit fields
' unpacked from GetVersion if the call fails.
Option Compare Text

Module WrapLib
   ''' <summary>
   ''' Sequential Ansi layout mirrors the ANSI structure, with versionString as a fixed
   ''' 128-character buffer.
   ''' </summary>
   <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
   Public Class OSVersionInfo
      Public OSVersionInfoSize As Integer
      Public dwMajorVersion As Integer
      Public dwMinorVersion As Integer
      Public dwBuildNumber As Integer
      Public dwPlatformId As Integer
      <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=128)> _
      Public versionString As String
   End Class

   Public Class LibWrap
      ''' <summary>
      ''' In and Out make the marshaller copy the filled fields back into the class instance.
      ''' </summary>
      Public Declare Function GetVersionEx Lib "kernel32.dll" Alias "GetVersionExA" (<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> ByVal osvi As OSVersionInfo) As Boolean

      Public Declare Function GetVersionEx2 Lib "kernel32.dll" Alias "GetVersionExA" (ByRef osvi As OSVersionInfo2) As Boolean

      Public Declare Function GetVersion Lib "kernel32.dll" Alias "GetVersion" () As Integer

      Public Shared Function InternalGetVersion(ByRef osvi As OSVersionInfo2) As Boolean
         Dim x As Long

         x = GetVersion()

         ' GetVersionExA needs the size field preset to the unmanaged structure size.
         osvi.OSVersionInfoSize = System.Runtime.InteropServices.Marshal.SizeOf(osvi)
         If LibWrap.GetVersionEx2(osvi) Then
            Return True
         Else
            ' Error on the OSVERSIONINFO structure.
            ' Fall back to the packed value from GetVersion.
            If (osvi.dwMajorVersion = 0) Then
               ' For example, if GetVersion returns 262, this gives major 6, and the next line
               ' gives minor 1.
               osvi.dwMajorVersion = x And 15
               osvi.dwMinorVersion = (GetVersion() And 65280) >> 8
               osvi.dwBuildNumber = (GetVersion() And -65536) >> 16
            End If
            ' Returns False even after the fallback, so callers know the values came from
            ' GetVersion.
            Return False
         End If
      End Function
   End Class

   Public Structure OSVersionInfo2
      Public OSVersionInfoSize As Integer
      Public dwMajorVersion As Integer
      Public dwMinorVersion As Integer
      Public dwBuildNumber As Integer
      Public dwPlatformId As Integer
      <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=128)> _
      Public versionString As String
   End Structure

End Module
