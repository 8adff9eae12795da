''' <summary> Reading and writing the program's data files: XML data sets and text files. </summary>
Module modData

#Region " Procedures "

    ''' <summary> Load a DataSet from an XML file. </summary>
    ''' <param name="FileName"> XML file to read. </param>
    ''' <param name="ds">       DataSet to load; a new one is made for the file's data. </param>
    ''' <param name="ReadMode"> How the XML is read; Nothing reads it as XmlReadMode.Auto. </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the file was loaded, FALSE with ERRMSG set if not. </returns>
    Public Function LoadXMLdata(ByVal FileName As String, _
                                ByRef ds As DataSet, _
                                ByVal ReadMode As XmlReadMode, _
                                Optional ByRef ErrMsg As String = "") As Boolean

        Try
            ds = New DataSet
            ds.ReadXml(FileName, ReadMode)

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try

        Return True

    End Function 'LoadXMLdata

    ''' <summary> Save a DataSet to an XML file. </summary>
    ''' <param name="FileName"> XML file to write. </param>
    ''' <param name="ds">       DataSet to save. </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the file was written, FALSE with ERRMSG set if not. </returns>
    Public Function SaveXMLdata(ByVal FileName As String, _
                                ByVal ds As DataSet, _
                                Optional ByRef ErrMsg As String = "") As Boolean

        Try
            ds.WriteXml(FileName)

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try

        Return True

    End Function 'SaveXMLdata

    ''' <summary> Read a whole text file. </summary>
    ''' <param name="FileName"> File to read. </param>
    ''' <param name="Text">     The file's contents. </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the file was read, FALSE with ERRMSG set if not. </returns>
    Public Function ReadTextFile(ByVal FileName As String, _
                                 ByRef Text As String, _
                                 Optional ByRef ErrMsg As String = "") As Boolean

        Try
            Text = My.Computer.FileSystem.ReadAllText(FileName)

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try

        Return True

    End Function 'ReadTextFile

    ''' <summary> Write text to a file. </summary>
    ''' <param name="FileName"> File to write. </param>
    ''' <param name="Text">     Text to write. </param>
    ''' <param name="Append">   If True, add the text to the end of the file instead of replacing it. </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the file was written, FALSE with ERRMSG set if not. </returns>
    Public Function WriteTextFile(ByVal FileName As String, _
                                  ByVal Text As String, _
                                  ByVal Append As Boolean, _
                                  Optional ByRef ErrMsg As String = "") As Boolean

        Try
            My.Computer.FileSystem.WriteAllText(FileName, Text, Append)

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try

        Return True

    End Function 'WriteTextFile

#End Region

End Module
