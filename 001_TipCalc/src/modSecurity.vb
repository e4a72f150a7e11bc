Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.WindowsMobile.Status

Module modSecurity

    Public keyEncryptionKey As New DESCryptoServiceProvider

    'DemoEncryptionWithDES: Instead of using obfuscation, please use standard encryption using the DESCryptoServiceProvider().
    'DemoEncryptionWithDES: This Sub will run some test on the encrypting/decrypting features.

    Public Sub DemoRegistry()

        On Error GoTo ShowError

        'Create the Software key with the name of the publisher
        subUpdateRegistryKey("SOFTWARE\ObbeVik\")

        'Create the Key that contains the information for this application
        subUpdateRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name)

        'Create a string value named Code whose value is "whateverthevalue"
        subUpdateRegistryKeyValue("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, "Code", "whateverthevalue")

        'Retrieve a string value named Code. 
        Dim strValue As String
        strValue = funGetRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, "Code")
        MsgBox(strValue)

        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Sub DemoEncryptionWithDES()
        'DemoEncryptionWithDES: This Sub will run some test on the encrypting/decrypting features.
        'Please use standard encryption using the DESCryptoServiceProvider().

        On Error GoTo ShowError

        subInitSecurity()
        Dim strPlainText As String
        Dim strCypherText As String

        'Encrypts the text
        strPlainText = "This is a text that will be encrypted... and then decrypted."
        strCypherText = funEncrypt(strPlainText, keyEncryptionKey)
        MsgBox(strCypherText)

        'Decrypts the text
        strPlainText = funDecrypt(strCypherText, keyEncryptionKey)

        MsgBox(strPlainText)

        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Sub subInitSecurity()
        'subInitSecurity: Defines the key and IV information. . DO NOT USE THIS VALUES IN YOUR OWN CODE.
        'CREATE YOUR OWN KEY/IV. FOR SAFE AND FORTUNE

        On Error GoTo ShowError

        Dim strKeyString As String

        strKeyString = Format(1, "000") & _
                       Format(2, "000") & _
                       Format(3, "000") & _
                       Format(4, "000") & _
                       Format(5, "000") & _
                       Format(6, "000") & _
                       Format(7, "000") & _
                       Format(8, "000")

        'Sets the key
        keyEncryptionKey.Key = funStringToByteArray(strKeyString)

        'Sets the IV
        keyEncryptionKey.IV = funStringToByteArray(strKeyString)

        ' In Your code, review the registration/60 day trial code in the Security.vb file.
        ' Especially the section that hides the controls if the trial period is over.
        ' If you have more than one form, it might be of your interest to check it.
        ' When you are done writing your code, compile it and then run it:
        ' Run the form that as the controls disabled
        ' Registered the application
        ' Run the form that as the controls disabled

        If funIsRegistered() = False Then
            If funIsTrialPeriodActive() = False Then
                frmMain.pnlMain.Enabled = False
            End If
        Else
            frmMain.pnlMain.Enabled = True
        End If

        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Function funEncrypt(ByVal strTextToEncrypt As String, ByVal key As SymmetricAlgorithm) As String
        'funEncrypt: Calls the function to encrypt the text and then translates the encrypted text to a string.

        On Error GoTo ShowError
        Dim bytEncryptedText() As Byte

        bytEncryptedText = funEncryptInternal(strTextToEncrypt, key)
        Return funByteArrayToString(bytEncryptedText)

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funEncryptInternal(ByVal PlainText As String, ByVal key As SymmetricAlgorithm) As Byte()
        'funEncryptInternal: Actual function that encrypts the text
        On Error GoTo ShowError

        Dim bytEncryptedBuffer() As Byte
        Dim cryStream As CryptoStream

        Dim memstream As New MemoryStream()
        cryStream = New CryptoStream(memstream, key.CreateEncryptor, CryptoStreamMode.Write)
        Dim swrWriter As New StreamWriter(cryStream)
        swrWriter.WriteLine(PlainText)
        swrWriter.Close()
        cryStream.Close()

        bytEncryptedBuffer = memstream.ToArray
        memstream.Close()

        Return bytEncryptedBuffer

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funDecrypt(ByVal strTextToDecrypt As String, ByVal key As SymmetricAlgorithm) As String
        ' Translates the string to an array of bytes and then decrypts the text
        On Error GoTo ShowError
        Dim bytTextToDecrypt() As Byte
        Dim strDecryptedText As String

        bytTextToDecrypt = funStringToByteArray(strTextToDecrypt)
        strDecryptedText = funDecryptInternal(bytTextToDecrypt, key)

        Return strDecryptedText

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funDecryptInternal(ByVal CypherText() As Byte, ByVal key As SymmetricAlgorithm) As String
        ' Decrypts the text using the key
        On Error GoTo ShowError

        Dim reader As CryptoStream
        Dim line As String
        Dim ms As New MemoryStream(CypherText)
        reader = New CryptoStream(ms, key.CreateDecryptor(), CryptoStreamMode.Read)

        Dim stmReader As New StreamReader(reader)
        line = stmReader.ReadLine
        stmReader.Close()
        reader.Close()
        ms.Close()
        Return line

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funByteArrayToString(ByVal bytBuffer() As Byte) As String
        'funByteArrayToString: Given one array of bytes, returns a string with the content

        On Error GoTo ShowError

        Dim lnCount As Long
        Dim strText As String = ""

        For lnCount = LBound(bytBuffer) To UBound(bytBuffer)
            strText &= Format(bytBuffer(lnCount), "000")
        Next

        Return strText

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funStringToByteArray(ByVal strString As String) As Byte()
        'funStringToByteArray: Given one string, returns one array of bytes with the string
        On Error GoTo ShowError

        Dim lnCount As Long
        Dim bytBuffer As Byte()

        For lnCount = 0 To (Len(strString) / 3) - 1
            ReDim Preserve bytBuffer(lnCount)
            If CInt(Mid(strString, (lnCount * 3) + 1, 3)) < 256 Then
                bytBuffer(lnCount) = Byte.Parse(Mid(strString, (lnCount * 3) + 1, 3))
            End If
        Next

        Return bytBuffer

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Sub subUpdateRegistryKey(ByVal strKeyPath As String)
        On Error GoTo ShowError

        Dim myRegistryKey As RegistryKey = Registry.LocalMachine.CreateSubKey(strKeyPath)

        'Commits the changes to the key
        myRegistryKey.Flush()
        'Closes the key
        myRegistryKey.Close()

        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Sub subUpdateRegistryKeyValue(ByVal strKeyPath As String, ByVal strKeyValueName As String, ByVal strKeyValue As String)
        '    subUpdateRegistryKeyValue: Creates a sub key and sets the value
        On Error GoTo ShowError

        Dim myRegistryKey As RegistryKey = Nothing

        'Opens the key
        myRegistryKey = Registry.LocalMachine.CreateSubKey(strKeyPath)

        'Sets the value of the key.
        myRegistryKey.SetValue(strKeyValueName, strKeyValue)

        'Commits the changes to the key
        myRegistryKey.Flush()

        'Closes the key
        myRegistryKey.Close()

        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Function funGetRegistryKey(ByVal strKeyPath As String, ByVal strKeyValueName As String) As String
        'funGetRegistryKey: Retrieves the value of the specified registry key.
        On Error GoTo ShowError

        Dim myRegistryKey As RegistryKey = Nothing

        'Opens the key
        myRegistryKey = Registry.LocalMachine.OpenSubKey(strKeyPath)

        'Retrieves the value from the key
        If Not myRegistryKey Is Nothing Then
            funGetRegistryKey = CStr(myRegistryKey.GetValue(strKeyValueName))

            'Commits the changes to the key
            myRegistryKey.Flush()

            'Closes the key
            myRegistryKey.Close()
        Else
            Return ""
        End If

        Exit Function
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    '-------------------------------------------------------------
    'Registration
    '-------------------------------------------------------------
    Public Function funIsRegistered() As Boolean
        ' WARNING: This code is intent to work with this software. 
        ' DO NOT USE IT IN YOUR CODE
        ' USE YOUR OWN CODE. THIS CODE IS GIVEN AS A REFERENCE 
        ' OF ONE WAY TO DO SIMPLE REGISTRATION.
        ' CONSIDER YOUR REGISTERED USERS AND BUID THE CODE ACCORDINGLY
        ' YOU CAN PUT THE NUMBER OF REGISTERED USERS INSIDE THE CALCULATION OF THE KEY, RETRIEVE IT AND 
        ' IF IS EQUAL AS IT SUPOSED TO BE, ALLOW THE USE OF THE SOFTWARE.
        ' KEEP IN MIND THAT ADDING INFORMATION AS THE NUMBER OF REGISTERED USERS, OTHERS SOFTWARE
        ' AND THEIR USE CAN BE CALCULATED.
        ' WOULD THE NUMBER OF OTHER SOFTWARE REGISTERED BY YOU BE OF INTEREST TO ANYBODY?

        On Error GoTo ShowError
        Dim strRegistrationCode As String
        Dim strEncryptedRegistrationCode As String

        strEncryptedRegistrationCode = funGetRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, _
                                                         "RegistrationCode")

        If strEncryptedRegistrationCode = Nothing Or strEncryptedRegistrationCode = "" Then Return False
        strRegistrationCode = funDecrypt(strEncryptedRegistrationCode, keyEncryptionKey)
        ' Review the function funCalculateRPN for information.
        Return CDbl(strRegistrationCode) = funCalculateRPN(frmMain.GetType.Assembly.GetName.Name, SystemState.OwnerName)

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Sub subRegisterSoftware(ByVal strDecryptedRegistrationCode As String)
        ' WARNING: This code is intent to work with this software. 
        ' DO NOT USE IT IN YOUR CODE
        ' USE YOUR OWN CODE. THIS CODE IS GIVEN AS A REFERENCE 
        ' OF ONE WAY TO DO SIMPLE REGISTRATION.
        ' CONSIDER YOUR REGISTERED USERS AND BUID THE CODE ACCORDINGLY
        On Error GoTo ShowError
        Dim strEncryptedRegistrationCode As String

        If strDecryptedRegistrationCode = "" Then
            MsgBox("Registration code cannot be empty!")
            Exit Sub
        End If

        If IsNumeric(strDecryptedRegistrationCode) = False Then
            MsgBox("Registration code has to be a numeric value!")
            Exit Sub
        End If
        ' Review the function funCalculateRPN for information.
        If CDbl(strDecryptedRegistrationCode) = funCalculateRPN(frmMain.GetType.Assembly.GetName.Name, SystemState.OwnerName) Then

            'Encrypts the text
            strEncryptedRegistrationCode = funEncrypt(strDecryptedRegistrationCode, keyEncryptionKey)

            'Create the Software key with the name of the publisher
            subUpdateRegistryKey("SOFTWARE\ObbeVik\")

            'Create the Key that contains the information for this application
            subUpdateRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name)

            'Create a string value that holds the registration key
            subUpdateRegistryKeyValue("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, _
                                      "RegistrationCode", _
                                      strEncryptedRegistrationCode)
            MsgBox("Thank you for registering " & frmMain.GetType.Assembly.GetName.Name)
        Else
            MsgBox("Registration code is invalid.")
        End If


        Exit Sub
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Public Function funIsTrialPeriodActive() As Boolean
        ' WARNING: This code is intent to work with this software. 
        ' DO NOT USE IT IN YOUR CODE
        ' USE YOUR OWN CODE. THIS CODE IS GIVEN AS A REFERENCE 
        ' OF ONE WAY TO DO SIMPLE REGISTRATION.

        On Error GoTo ShowError
        Dim strFirstRun As String
        Dim dtmFirstRun As Date
        Dim strDateTime As String

        strFirstRun = funGetRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, _
                                        "Run")

        If strFirstRun = Nothing Or strFirstRun = "" Then
            'Create the Software key with the name of the publisher
            subUpdateRegistryKey("SOFTWARE\ObbeVik\")

            'Create the Key that contains the information for this application
            subUpdateRegistryKey("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name)

            strDateTime = Format(Now, "yyyy/MM/dd HH:mm:ss")

            'Encrypts the text
            strFirstRun = funEncrypt(strDateTime, keyEncryptionKey)
            'Create a string value that holds the actual time of the first run
            subUpdateRegistryKeyValue("SOFTWARE\ObbeVik\" & frmMain.GetType.Assembly.GetName.Name, _
                                      "Run", _
                                      strFirstRun)
            Return True
        Else

            strDateTime = funDecrypt(strFirstRun, keyEncryptionKey)
            dtmFirstRun = CDate(strDateTime)

            If DateAdd(DateInterval.Day, 60, dtmFirstRun) > Now() Then
                Return True
            Else
                'Expired!!!
                Return False
            End If

        End If

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    Public Function funCalculateRPNKey(ByVal strValue As String) As Double
        'For simple registration, get the Right and Left 5 nnumbers fromm the name and
        'add them
        On Error GoTo ShowError
        Dim lnCounter As Long

        funCalculateRPNKey = 0
        If strValue.Length > 10 Then strValue = Left(strValue, 5) & Right(strValue, 5)

        For lnCounter = 1 To strValue.Length
            funCalculateRPNKey += Asc(Mid(strValue, lnCounter, 1))
        Next

        Exit Function
ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

    'Very Simple Registration Procedure
    Public Function funCalculateRPN(ByVal strAppName As String, ByVal strOwnerName As String) As Double
        'Very Simple Registration Procedure
        'Just add the value of the Application name and the Owner Name
        'Multiply the owner name value by 4
        ' WARNING: This code is intent to work with this software. 
        ' DO NOT USE IT IN YOUR CODE
        ' USE YOUR OWN CODE. THIS CODE IS GIVEN AS A REFERENCE 
        ' OF ONE WAY TO DO SIMPLE REGISTRATION.
        ' CONSIDER YOUR REGISTERED USERS AND BUID THE CODE ACCORDINGLY
        'YOU CAN PUT THE NUMBER OF REGISTERED USERS INSIDE THE CALCULATION OF THE KEY, RETRIEVE IT AND 
        'IF IS EQUAL AS IT SUPOSED TO BE, ALLOW THE USE OF THE SOFTWARE.
        'KEEP IN MIND THAT ADDING INFORMATION AS THE NUMBER OF REGISTERED USERS, OTHERS SOFTWARE
        'AND THEIR USE CAN BE CALCULATED.
        'WOULD THE NUMBER OF OTHER SOFTWARE REGISTERED BY YOU BE OF INTEREST TO ANYBODY?
        On Error GoTo ShowError

        Dim dblValueApp As Double
        Dim dblValueUser As Double
        Dim dblValueResult As Double

        dblValueApp = funCalculateRPNKey(strAppName)
        dblValueUser = funCalculateRPNKey(strOwnerName)
        dblValueResult = dblValueApp + (dblValueUser * 4)

        Return dblValueResult

ShowError:
        MsgBox("Error:" & vbLf & Err.Description)
    End Function

End Module
