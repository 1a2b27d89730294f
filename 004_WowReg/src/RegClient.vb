''' <summary>
''' Purpose: Perpose set a X86 value from registry key.
''' This module may be used for following sample.
''' OS:win 7 64 bit
''' Architecture: x64
''' (reg key-name)
''' HKLM\SOFTWARE\Wow6432Node\Microsoft\Windows NT\CurrentVersion\ProductId
''' Value:You get product key given by microsoft.
''' 08270-19921-68721 [This is fake number.]
''' 1. Get value from  registry SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProductId
''' 2. Set this to  SOFTWARE\Wow6432Node\Microsoft\Windows NT\CurrentVersion\ProductId
''' </summary>
Public Class clsReg
    Private m_regSoftware As Microsoft.Win32.RegistryKey
    Public Sub New()
        Me.InitializeAll()
    End Sub

    ''' <summary>
    ''' Reads the registry on every access; nothing is cached.
    ''' </summary>
    Public ReadOnly Property WindowsProductId() As String
        Get

            Return Me.GetWindowsProductID()
        End Get
    End Property


    Public Sub InitializeAll()
        ' The key opens writable; if that fails, m_regSoftware stays Nothing and later reads
        ' return "N/A".
        Try
            'HKEY_LOCAL_MACHINE\SOFTWARE
            m_regSoftware = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
    Private Function GetWindowsProductID() As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim strGiven As String = "N/A"
        Try
            regKey = m_regSoftware.OpenSubKey("Microsoft\Windows NT\CurrentVersion")
            ' A missing value yields "N/A", the same sentinel returned on any error, and
            ' SetWindowsProductIdAsX86 refuses it.
            strGiven = CStr(regKey.GetValue("ProductId", "N/A"))
            regKey.Close()
            Return strGiven
        Catch ex As Exception
            MsgBox(Err.Description)
            Return "N/A"
        End Try
    End Function

    Public Sub SetWindowsProductIdAsX86(ByVal strGivenText As String)
        Dim regX86Key As Microsoft.Win32.RegistryKey
        Try
            ' Rejects Nothing, empty and "N/A" in any letter case, so the sentinel is never stored
            ' as an ID.
            If strGivenText Is Nothing OrElse Len(strGivenText) = 0 OrElse _
                    strGivenText.ToUpper() = "N/A".ToUpper() Then
                MsgBox("Invalid strGivenText ")
                Exit Sub
            End If
            regX86Key = m_regSoftware.OpenSubKey("Wow6432Node\Microsoft\Windows NT\CurrentVersion", True)
            'seta o valor em regX86Key
            If regX86Key Is Nothing Then
                ' Without a Wow6432Node branch, as on 32-bit Windows, nothing is written and no
                ' message is shown.
                Exit Sub
            End If
            'Set the values
            regX86Key.SetValue("ProductId", strGivenText)
            regX86Key.Close()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
End Class
'Program starting point.
Module modSystem

    <STAThread()> _
    Public Sub main()
        Try
            Dim reg As New clsReg()
            'Get the given text
            Dim strProductId As String = reg.WindowsProductId
            reg.SetWindowsProductIdAsX86(strProductId)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Public Sub WriteRegIni()
        Try
            Dim reg As New clsReg()
            Dim strFileName As String = System.AppDomain.CurrentDomain.BaseDirectory() + "Reg.ini"
            Dim strContent As String = reg.WindowsProductId
            If (System.IO.File.Exists(strFileName)) Then
                System.IO.File.Delete(strFileName)
            End If

            ' UTF-16 with a byte order mark; the file holds only the ID, with no line break.
            Dim streamWriter As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.Unicode)
            streamWriter.Write(strContent)
            streamWriter.Close()
        Catch ex As Exception
            ' Errors here go to the console, not a message box.
            Console.Write(Err.Description)
        End Try
    End Sub
End Module
