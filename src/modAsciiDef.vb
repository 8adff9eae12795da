''' <summary> ASCII character definitions, set by InitASCII at start. </summary>
Module modAsciiDef

#Region " Data Members "

    ''' <summary> ";", which ends every CAT command and reply. </summary>
    Public SEMICOLON As String

#End Region

#Region " Procedures "

    ''' <summary> Sets the ASCII character definitions. </summary>
    Public Sub InitASCII()

        SEMICOLON = Chr(59)

    End Sub 'InitASCII

#End Region

End Module
