' Looks up the Windows user name and computer name through Win32 calls, caching each in a field on
' first read; an empty field counts as not yet fetched.
Imports System.Text
Imports System.Runtime.InteropServices

Public Class CUser

#Region " Windows APIs "
    ''' <summary>
    ''' GetComputerNameA returns zero on failure; buffSize goes in as the buffer's capacity.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetComputerNameA", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function GetWorkstation(ByVal nameBuffer As System.Text.StringBuilder, _
          ByRef buffSize As Int32) As Int32
    End Function

    <DllImport("Advapi32.dll", EntryPoint:="GetUserName", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Sub GetUserName(ByVal nameBuffer As System.Text.StringBuilder, _
          ByRef buffSize As Int32)
    End Sub
#End Region

    Private m_sUsername As String = ""
    Private m_sWorkstation As String = ""

    Public ReadOnly Property Username() As String
        Get
            ' If the call yields an empty name the field stays empty, so the lookup runs again on
            ' the next read.
            If m_sUsername.Length = 0 Then
                Dim sbBuffer As New StringBuilder(128)
                Dim nLen As Integer = sbBuffer.Capacity
                GetUserName(sbBuffer, nLen)
                m_sUsername = sbBuffer.ToString()
            End If
            Return m_sUsername
        End Get

    End Property

    Public ReadOnly Property Workstation() As String
        Get
            If m_sWorkstation.Length = 0 Then
                Dim sbBuffer As New StringBuilder(128)
                Dim nLen As Integer = sbBuffer.Capacity
                Dim nRet As Integer = GetWorkstation(sbBuffer, nLen)
                ' Returns 0 on failure
                If nRet = 0 Then sbBuffer.Append("<Unknown>")
                ' The failure text <Unknown> is non-empty, so it is cached and the call is not
                ' retried.
                m_sWorkstation = sbBuffer.ToString()
            End If
            Return m_sWorkstation
        End Get

    End Property

End Class
