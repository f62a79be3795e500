Imports Microsoft.Office.Interop

Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Public Module ModTypeDef

    ''' <summary>
    ''' A structure of class references: copying a TemplateSetup copies only the references, so both
    ''' copies share and change the same style objects. In a new one every field is Nothing until
    ''' assigned.
    ''' </summary>
    Public Structure TemplateSetup
        Dim caption As String
        Dim heading1Style As ThesisHeadingStyle
        Dim heading2Style As ThesisHeadingStyle
        Dim heading3Style As ThesisHeadingStyle
        Dim heading4Style As ThesisHeadingStyle
        Dim heading5Style As ThesisHeadingStyle
        Dim heading6Style As ThesisHeadingStyle
        Dim heading7Style As ThesisHeadingStyle
        Dim heading8Style As ThesisHeadingStyle
        Dim heading9Style As ThesisHeadingStyle
        Dim normalStyle As ThesisNormalStyle
        Dim refsListStyle As ThesisNormalStyle
        Dim appendixHeadStyle As ThesisHeadingStyle
        Dim thesisMargins As ThesisMargins
        Dim pageLayout As ThesisPageLayout
        Dim pageNum As ThesisPageNum
        Dim templateComponents As ThesisTemplateComponents
        Dim chapSec As ThesisChapSec
    End Structure

    ''' <summary>
    ''' A heading carries every normal-style field plus the numbering and modifier settings below.
    ''' </summary>
    Public Class ThesisHeadingStyle
        Inherits ThesisNormalStyle

        Public dispOnlySelf As Boolean 'only self styles or include higher-lvl headings' styles into the list
        Public modiOnlySelf As Boolean
        Public numStyle As Integer
        Public leftModi As String
        Public rightModi As String
    End Class

    Public Class ThesisNormalStyle
        Public styleName As String
        Public fontName As String
        Public fontSize As String

        ''' <summary>
        ''' Decimal is the type of NumericUpDown.Value, the control StyleInfoCtrls uses for these
        ''' values. Each Value is read together with its matching Unit below, so keep the pairs in
        ''' step.
        ''' </summary>
        Public spaceBeforeValue As Decimal
        Public spaceAfterValue As Decimal
        Public lineSpacingValue As Decimal

        Public spaceBeforeUnit As Integer
        Public spaceAfterUnit As Integer
        Public lineSpacingUnit As Integer
    End Class

    Public Class ThesisMargins
        Public marginTop As Decimal
        Public marginBottom As Decimal
        Public marginLeft As Decimal
        Public marginRight As Decimal

    End Class


    Public Class ThesisPageLayout

        Public mirrorPage As Boolean
        Public topHoriLine As Boolean
        Public bottomHoriLine As Boolean
        Public topHoriLineWidth As Integer
        Public bottomHoriLineWidth As Integer

    End Class

    Public Class ThesisPageNum
        Public pageNumStyle4Fore As Integer
        Public pageNumStyle4Remainder As Integer
        Public pageNumLoc As Integer
        Public contentsWithoutPage As Boolean
    End Class

    Public Class ThesisTemplateComponents
        Public coverAdded As Boolean
        Public prefaceAdded As Boolean
        Public abstractChsAdded As Boolean
        Public abstractEngAdded As Boolean
        Public contentsAdded As Boolean
        Public chapSecAdded As Boolean
        Public refsAdded As Boolean
        Public appendixAdded As Boolean
    End Class

    Public Class ThesisChapSec
        Public headingNumIncluded As Boolean
        Public chapterCount As Decimal
        Public headingLvl As Integer
        Public delBlackDot As Boolean
        Public headingBold As Boolean
        Public chapAlignMiddle As Boolean
        Public chapStartAtZero As Boolean
    End Class

    Public Class RijndaelSimple
        ''' <summary>
        ''' Encrypts specified plaintext using Rijndael symmetric key algorithm
        ''' and returns a base64-encoded result.
        ''' </summary>
        ''' <param name="plainText">Plaintext value to be encrypted. Plain text is assumed to be in UTF-8 format.</param>
        ''' 
        ''' <param name="passPhrase">Passphrase from which a pseudo-random password will be derived.
        ''' The derived password will be used to generate the encryption key.</param>
        ''' 
        ''' <param name="saltValue">Salt value used along with passphrase to generate password. 
        ''' It is assumed that the salt is an ASCII string.</param>
        ''' 
        ''' <param name="passwordIterations">Number of iterations used to generate password.</param>
        ''' 
        ''' <param name="initVector">Initialization vector (or IV). This value is required to encrypt the first block of plaintext data.
        ''' For RijndaelManaged class IV must be 16 bytes long. It is assumed that the initialization vector is an ASCII string.</param>
        ''' 
        ''' <param name="keySize">Size of encryption key in bits. (128, 192, or 256).</param>
        ''' 
        ''' <returns>Encrypted value formatted as a base64-encoded string.</returns>
        ''' 
        Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String,
            ByVal saltValue As String, ByVal passwordIterations As Integer,
            ByVal initVector As String, ByVal keySize As Integer) As String
            ' ASCII turns every non-ASCII character into '?', so different IV or salt strings can
            ' yield equal bytes. The IV must come to 16 bytes, or CreateEncryptor throws.
            Dim initVectorBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(initVector)
            Dim saltValueBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(saltValue)
            ' Convert our plaintext into a UTF-8 byte array.
            Dim plainTextBytes As Byte() = Text.Encoding.UTF8.GetBytes(plainText)

            ' Rfc2898DeriveBytes is PBKDF2 with HMAC-SHA1, and it throws if the salt is shorter
            ' than 8 bytes. Decrypt must receive the same passphrase, salt, iteration count, IV
            ' and key size to get the text back.
            Dim passwrd As New Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)
            ' "/" divides as floating point and CInt rounds, so 256 gives 32 key bytes and 128
            ' gives 16. Rijndael accepts only 16, 24 or 32 bytes.
            Dim keyBytes As Byte() = passwrd.GetBytes(CInt(keySize / 8))
            Dim symmKey As New RijndaelManaged()
            ' We are using cipher block chaining (CBC) mode.
            symmKey.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform = symmKey.CreateEncryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New MemoryStream()
            Dim cryptoStream As New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' This writes the last, padded block; without it ToArray would miss that block. With
            ' the default PKCS7 padding, the output is the next multiple of 16 above the input
            ' length, so 5 UTF-8 bytes give 16 and 16 bytes give 32.
            cryptoStream.FlushFinalBlock()
            ' Read the encrypted data from the memory stream
            Dim cipherTextBytes() As Byte = memoryStream.ToArray()
            ' Close objects
            memoryStream.Close()
            cryptoStream.Close()
            ' Convert bytes to a base64
            ' Base64 takes 4 characters for every 3 bytes, rounded up, so 16 cipher bytes become
            ' 24 characters and 32 become 44.
            Return Convert.ToBase64String(cipherTextBytes)
        End Function

        ''' <summary>
        ''' Decrypts specified ciphertext using Rijndael symmetric key algorithm.
        ''' </summary>
        ''' <param name="cipherText">Base64-formatted ciphertext value.</param>
        ''' 
        ''' <param name="passPhrase">Passphrase from which a pseudo-random password will be derived.
        ''' The derived password will be used to generate the encryption key.</param>
        ''' 
        ''' <param name="saltValue">Salt value used along with passphrase to generate password.
        ''' It is assumed that the salt is an ASCII string.</param>
        ''' 
        ''' <param name="passwordIterations">Number of iterations used to generate password.</param>
        ''' 
        ''' <param name="initVector">Initialization vector (or IV). This value is required to decrypt the first block of ciphertext data.
        ''' For RijndaelManaged class IV must be 16 bytes long. It is assumed that the initialization vector is an ASCII string.</param>
        ''' 
        ''' <param name="keySize">Size of encryption key in bits. (128, 192, or 256).</param>
        ''' 
        ''' <returns>Decrypted value formatted as a plaintext string.</returns>
        '''
        Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String,
            ByVal saltValue As String, ByVal passwordIterations As Integer,
            ByVal initVector As String, ByVal keySize As Integer) As String
            ' Convert strings defining encryption key characteristics into byte arrays.
            ' Let us assume that strings only contain ASCII codes.
            Dim initVectorBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(initVector)
            ' FromBase64String below throws FormatException on text that is not base64. With a
            ' wrong IV only the first decrypted block differs. A wrong key normally fails the
            ' padding check with a CryptographicException.
            Dim saltValueBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(saltValue)
            ' Convert our ciphertext into a byte array.
            Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
            Dim passwrd As New Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)
            Dim keyBytes As Byte() = passwrd.GetBytes(CInt(keySize / 8))
            Dim symmKey As New RijndaelManaged()
            ' We are using cipher block chaining (CBC) mode. 
            symmKey.Mode = CipherMode.CBC
            Dim decryptor As ICryptoTransform = symmKey.CreateDecryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New MemoryStream(cipherTextBytes)
            Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
            ' Plaintext is never longer than ciphertext, so a buffer of the ciphertext's size is enough.
            Dim plainTextBytes As Byte() = New [Byte](cipherTextBytes.Length) {}
            ' New Byte(n) has n+1 elements, so 32 cipher bytes give a 33-byte buffer. Padding
            ' removes at least one byte, leaving at most 31 read. Only decryptedCount bytes are
            ' decoded, so the unused zeros never reach the string.
            Dim decryptedCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
            memoryStream.Close()
            cryptoStream.Close()
            ' Return decrypted string.
            Return Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedCount)
        End Function

    End Class

    Public Structure PlanetWheelSetup
        Dim wheelTypeName As String
        Dim planetSize As Integer
        Dim planetOrient As Integer
        Dim orbitSize As Integer
        Dim planetColor As Integer
        Dim orbitColor As Integer
        Dim showLetter As Boolean
        Dim showOrbit As Boolean
        ''' <summary>
        ''' Copies of this structure share one list, so adding through one copy shows in all. In a
        ''' default PlanetWheelSetup the list is Nothing.
        ''' </summary>
        Dim listSCkeys As System.Collections.Generic.List(Of String())
    End Structure

    Public Class CaptionParams
        Public lbl As String
        Public pos As Word.WdCaptionPosition
        Public fontName As String
        Public fontSize As String
        Public fontBold As Boolean
        Public fontItalic As Boolean
        Public chapterLevel As Integer
        Public sepSymbol As Word.WdSeparatorType
        ''' <summary>
        ''' True - the lbl won't be inserted into the cream cpx
        ''' </summary>
        Public notInclLbl As Boolean
    End Class

    ''' <summary>
    ''' Adds no members; only its type tells figure and table caption parameters apart from the
    ''' equation ones.
    ''' </summary>
    Public Class CaptionParamsForFigAndTab
        Inherits CaptionParams
    End Class
    Public Class CaptionParamsForEqu
        Inherits CaptionParams
        Public leftModifier As Integer
        Public rightModifier As Integer
    End Class

    Public Class BilinForFigAndTab
        Public isBilin As Boolean
        Public idxLbl1 As Integer
    End Class

    ''' <summary>
    ''' In a default ParsedSCkey both lists are Nothing, so create them before calling Add.
    ''' </summary>
    Public Structure ParsedSCkey
        Public modifiers As List(Of UShort)
        Public keys As List(Of UShort)
    End Structure

    Public Class PictureSize

        Public height As Decimal

        Public width As Decimal

    End Class

    Public Class ShortCutKeysForBtns
        Public scQuickCap As String
        Public scFigCap As String
        Public scTabCap As String
        Public scEquCap As String
        Public scRecordRef As String
        Public scInsertRef As String
        Public scEditRefs As String
        Public scRecordLoc As String
        Public scInsertFootNote As String

    End Class

    ''' <summary>
    ''' Holds references to live controls, not copies of their values, so reading a field gives the
    ''' control's current state.
    ''' </summary>
    Public Class StyleInfoCtrls
        Public cboStyleName As ComboBox
        Public cboFontName As ComboBox
        Public cboFontSize As ComboBox
        Public cboSpaceBeforeUnit As ComboBox
        Public cboSpaceAfterUnit As ComboBox
        Public cboLineSpacingUnit As ComboBox
        Public nudSpaceBeforeValue As NumericUpDown
        Public nudSpaceAfterValue As NumericUpDown
        Public nudLineSpacingValue As NumericUpDown
    End Class

End Module
