''' <summary>
''' Settings persistence: XML files, and passwords kept encrypted with the program's own key.
''' </summary>
Public Module Util

    Private ReadOnly RijndaelKey As Byte() = New Rfc2898DeriveBytes("HVRAdmin settings", Encoding.UTF8.GetBytes("HVRAdmin.settings"), 1000).GetBytes(48)

    ''' <summary>
    ''' Writes the object as XML to the file.
    ''' </summary>
    Public Sub XmlSerialize(ByVal path As String, ByVal obj As Object)
        Using writer As New StreamWriter(path)
            Call New XmlSerializer(obj.GetType()).Serialize(writer, obj)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the given instance from the file, so references to it stay valid.
    ''' </summary>
    ''' <returns>False when the file does not exist.</returns>
    Public Function XmlDeserialize(ByVal path As String, ByVal obj As Object) As Boolean
        If Not File.Exists(path) Then Return False
        Dim loaded As Object
        Using reader As New StreamReader(path)
            loaded = New XmlSerializer(obj.GetType()).Deserialize(reader)
        End Using
        For Each field As FieldInfo In obj.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            field.SetValue(obj, field.GetValue(loaded))
        Next
        Return True
    End Function

    Public Function EncryptByRijndael(ByVal text As String) As String
        Using rijndael As New RijndaelManaged(), encryptor As ICryptoTransform = rijndael.CreateEncryptor(RijndaelKey.Take(32).ToArray(), RijndaelKey.Skip(32).ToArray())
            Dim plain As Byte() = Encoding.UTF8.GetBytes(If(text, String.Empty))
            Return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length))
        End Using
    End Function

    Public Function DecryptByRijndael(ByVal text As String) As String
        Using rijndael As New RijndaelManaged(), decryptor As ICryptoTransform = rijndael.CreateDecryptor(RijndaelKey.Take(32).ToArray(), RijndaelKey.Skip(32).ToArray())
            Dim cipher As Byte() = Convert.FromBase64String(text)
            Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length))
        End Using
    End Function

End Module
