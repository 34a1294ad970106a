''' <summary>
''' XML settings files, error messages and the wait cursor.
''' </summary>
Public Module Util

    ''' <summary>
    ''' Writes the object as XML to the file, creating its folder first where asked.
    ''' </summary>
    Public Sub XmlSerialize(ByVal path As String, ByVal obj As Object, ByVal createFolder As Boolean)
        If createFolder Then Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Using writer As New StreamWriter(path)
            Call New XmlSerializer(obj.GetType()).Serialize(writer, obj)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the given instance from the file, so references to it stay valid.
    ''' </summary>
    ''' <returns>False when the file cannot be read, where errors are to be caught; else it throws.</returns>
    Public Function XmlDeserialize(ByVal path As String, ByVal obj As Object, ByVal catchErrors As Boolean) As Boolean
        Try
            Dim loaded As Object
            Using reader As New StreamReader(path)
                loaded = New XmlSerializer(obj.GetType()).Deserialize(reader)
            End Using
            For Each field As FieldInfo In obj.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                field.SetValue(obj, field.GetValue(loaded))
            Next
            Return True
        Catch ex As Exception When catchErrors
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the message as an error; a fatal one then ends the program.
    ''' </summary>
    Public Sub ShowError(ByVal message As String, ByVal fatal As Boolean)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        If fatal Then Application.Exit()
    End Sub

    Public Sub ShowErrorException(ByVal ex As Exception, ByVal fatal As Boolean)
        ShowError(ex.Message, fatal)
    End Sub

    Public Sub ShowErrorException(ByVal message As String, ByVal ex As Exception, ByVal fatal As Boolean)
        ShowError(message & vbNewLine & ex.Message, fatal)
    End Sub

    Public Sub SetWaitCursor(ByVal wait As Boolean)
        Application.UseWaitCursor = wait
        Cursor.Current = If(wait, Cursors.WaitCursor, Cursors.Default)
    End Sub

    ''' <summary>
    ''' The size in the largest unit that keeps it at 1 or more: 1536 gives "1.5 KB".
    ''' </summary>
    Public Function FormatBytesSize(ByVal size As Double) As String
        Dim units() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim unit As Integer = 0
        While size >= 1024 AndAlso unit < units.Length - 1
            size /= 1024
            unit += 1
        End While
        Return size.ToString("0.##") & " " & units(unit)
    End Function

End Module
