Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The licence screen: it shows this machine's identifier (TextBox5) and takes the licence key
''' received (LicenceKey), stored in Cashlogyreg. Form1_Load checks the key with these members.
''' </summary>
Public Class License

    ' The fixed parts of the serial that Form1_Load builds around the machine identifier.
    Friend ReadOnly CashDroval1 As String = "CASHLOGY"
    Friend ReadOnly CashDroval2 As String = "SERVER"

    Friend Property txtTVAreg() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "txtTVAreg", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "txtTVAreg", "")
                Return ""
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "txtTVAreg", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "txtTVAreg", Value)
        End Set
    End Property

    Friend Property endlic() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "endlic", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "endlic", "")
                Return ""
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "endlic", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "endlic", Value)
        End Set
    End Property

    Friend Property Cashlogyreg() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Cashlogyreg", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Cashlogyreg", "")
                Return ""
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Cashlogyreg", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "Cashlogyreg", Value)
        End Set
    End Property

    Friend Property logpsw() As String
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logpsw", Nothing) Is Nothing Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logpsw", "")
                Return ""
            End If
            Return ((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logpsw", Nothing)).ToString)
        End Get
        Set(ByVal Value As String)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MITAREL\Cashlogy", "logpsw", Value)
        End Set
    End Property

    ''' <summary>
    ''' Deciphers a base64 Triple DES value with the MD5 hash of the key; an empty value gives "".
    ''' </summary>
    Friend Function decrypt(ByVal text As String, ByVal key As String) As String
        If text = "" Then Return ""
        Using des As New TripleDESCryptoServiceProvider()
            des.Key = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(key))
            des.Mode = CipherMode.ECB
            Dim data As Byte() = Convert.FromBase64String(text)
            Return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    ''' <summary>XORs each character with 26: applied twice, it gives the text back.</summary>
    Friend Function sCrypterXOR(ByVal text As String) As String
        Dim result As New StringBuilder()
        For Each c As Char In text
            result.Append(ChrW(AscW(c) Xor 26))
        Next
        Return result.ToString()
    End Function

    ''' <summary>Puts this machine's identifier in TextBox5: its first network card's address, else its name.</summary>
    Friend Sub scanserial()
        Dim card = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().FirstOrDefault(
            Function(n) n.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso n.GetPhysicalAddress().GetAddressBytes().Length > 0)
        TextBox5.Text = If(card Is Nothing, Environment.MachineName, card.GetPhysicalAddress().ToString())
    End Sub

    Private Sub License_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        scanserial()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cashlogyreg = Trim(LicenceKey.Text)
        Me.Close()
    End Sub
End Class
