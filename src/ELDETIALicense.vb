Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

''' <summary>
''' Checks the licence key stored for a model on this computer. While it is not valid, Check shows
''' ELDETIALicenseDlg again with the reason, until a valid key is entered or the dialog is cancelled.
''' A key is 16 hex digits: the model code (2), the computer code (6), the expiry as days since
''' 1 January 2000 (4) and a check on the first twelve (4).
''' </summary>
Public Class ELDETIALicense

  Public Enum ModelType
    BAv1 = 1
  End Enum

  Public Enum LicenseError
    AllOK
    Corrupt
    NotFound
    OutOfDate
    WrongComputer
    WrongModel
  End Enum

  ' The key entered in ELDETIALicenseDlg.
  Public strLic As String

  Private Const strContactEmail As String = "software@licensing.example"
  Private Const strSoftware As String = "Block Averaging"
  Private Const strValueName As String = "License"

  Private eModel As ModelType
  Private iDaysGrace As Integer
  Private strRegKey As String

  ''' <param name="daysGrace">Days that a key still passes after its expiry date.</param>
  ''' <param name="regKey">The key under HKEY_CURRENT_USER that stores the licence.</param>
  Public Sub New(model As ModelType, daysGrace As Integer, regKey As String)
    eModel = model
    iDaysGrace = daysGrace
    strRegKey = regKey
  End Sub

  Public Function GetModelString() As String
    Return eModel.ToString()
  End Function

  Public Function Check() As Boolean
    Using RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegKey)
      strLic = RegKey.GetValue(strValueName, "").ToString
      Dim licErr As LicenseError = If(strLic = "", LicenseError.NotFound, Validate(strLic))

      While licErr <> LicenseError.AllOK
        Using dlg As New ELDETIALicenseDlg(strContactEmail, strContactEmail, GetProductKey(), strSoftware)
          dlg.SetLicense(licErr)
          dlg.SetClsRef(Me)
          If dlg.ShowDialog() <> DialogResult.OK Then Return False
        End Using
        licErr = Validate(strLic)
      End While

      RegKey.SetValue(strValueName, strLic)
    End Using
    Return True
  End Function

  Private Function Validate(strKey As String) As LicenseError
    strKey = strKey.ToUpperInvariant()
    If Not Regex.IsMatch(strKey, "^[0-9A-F]{16}$") OrElse
       strKey.Substring(12) <> Hash(strKey.Substring(0, 12) & strSoftware).Substring(0, 4) Then
      Return LicenseError.Corrupt
    End If
    If strKey.Substring(0, 2) <> ModelCode() Then Return LicenseError.WrongModel
    If strKey.Substring(2, 6) <> ComputerCode() Then Return LicenseError.WrongComputer
    Dim dtExpiry As Date = New Date(2000, 1, 1).AddDays(Convert.ToInt32(strKey.Substring(8, 4), 16))
    If Date.Today > dtExpiry.AddDays(iDaysGrace) Then Return LicenseError.OutOfDate
    Return LicenseError.AllOK
  End Function

  ' The product key that the user sends to get a licence: the model code and the computer code.
  Private Function GetProductKey() As String
    Dim strKey As String = ModelCode() & ComputerCode()
    Return strKey.Substring(0, 4) & "-" & strKey.Substring(4)
  End Function

  Private Function ModelCode() As String
    Return CInt(eModel).ToString("X2")
  End Function

  Private Function ComputerCode() As String
    Return Hash(Environment.MachineName.ToUpperInvariant()).Substring(0, 6)
  End Function

  Private Shared Function Hash(strText As String) As String
    Using sha As SHA256 = SHA256.Create()
      Return BitConverter.ToString(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(strText))).Replace("-", "")
    End Using
  End Function

End Class
