Public Class language
    ''' <summary>
    ''' Returns a text from the first row of the first table; the column is looked up by the
    ''' lower-cased key.
    ''' </summary>
    Public Shared Function d(ByVal lang As String, ByVal langType As EvvoLin.langType, ByVal dataName As String, Optional ByVal sEnglish As Boolean = False) As String
        Dim ln As String = lang
        If langType = EvvoLin.langType.app Then
            ' English application texts are used when requested, whatever language is chosen;
            ' error texts have only one table.
            If sEnglish Then
                Return dsLangAppEng.Tables(0).Rows(0)(dataName.ToLower)
            Else
                Return dsLangApp.Tables(0).Rows(0)(dataName.ToLower)

            End If
        Else
            Return dsLangErr.Tables(0).Rows(0)(dataName.ToLower)
        End If
    End Function


    ''' <summary>
    ''' The path follows the registry language setting, e.g. language "en" gives "&lt;app
    ''' path&gt;\language\en\help\General.rtf"; the file is not checked for existence.
    ''' </summary>
    Public Shared Function helpFile()
        Dim lang As String = appSettings.f("language")
        Return Globals.WFAppPath & "\language\" & lang & "\help\General.rtf"

    End Function

End Class

Public Class appSettings

    ''' <summary>
    ''' Only "language" and "dateformat" come from the registry; any other key is read from the
    ''' first row of appSettings.config, which is reloaded on every call.
    ''' </summary>
    Public Shared Function f(ByVal dataName As String) As String

        If dataName = "language" Then
            Return RegistryRead("", dataName)
        End If

        If dataName = "dateformat" Then
            Return RegistryRead("", dataName)
        End If

        Dim ds As New DataSet
        Dim sd As String
        ds.ReadXml(Globals.WFConfigPath & "\appsettings.config")
        sd = ds.Tables(0).Rows(0)(dataName)
        ds.Dispose()
        Return sd
    End Function

    ''' <summary>
    ''' validation.config is reloaded on every call and only its first row is read.
    ''' </summary>
    Public Shared Function validation(ByVal dataName As String) As String
        Dim ds As New DataSet
        Dim sd As String
        ds.ReadXml(Globals.WFConfigPath & "\validation.config")
        sd = ds.Tables(0).Rows(0)(dataName)
        ds.Dispose()
        Return sd
    End Function


End Class


Public Class ErrorLog

    Private Shared fdoWrite As Boolean = True
    Public Shared Property DoWrite() As Boolean
        ' Enable a public variable to be used
        ' to disable the log Write
        Set(ByVal Value As Boolean)
            fdoWrite = Value
        End Set
        Get
            DoWrite = fdoWrite
        End Get
    End Property


    Public Shared Sub Log(ByVal err As Exception)

        ' The flag only stops the file write; the message box below is still shown.
        If fdoWrite Then

            Dim sPath As String = Globals.WFStorePath & "\logs\"
            ' One log file per local calendar day, named month_day_year; a second error on the
            ' same day is appended.
            Dim sFile As String = Format(Date.Now, "MM_dd_yyyy") & ".txt"
            Dim oWrite As System.IO.StreamWriter

            If Not System.IO.File.Exists(sPath & sFile) Then
                ' CreateDirectory does nothing when the logs folder already exists.
                System.IO.Directory.CreateDirectory(sPath)           ' Create new datestamped log file
                oWrite = New System.IO.StreamWriter(sPath & sFile)
                oWrite.Write(Date.Now & " = ")
                oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
                oWrite.Write(err.ToString)              ' Write the passed text
                oWrite.WriteLine(oWrite.NewLine)                ' Skip a line   
                oWrite.Close()                                  ' Close the file
            Else                                                ' Append todays existing log
                oWrite = System.IO.File.AppendText(sPath & sFile)
                oWrite.Write(Date.Now & " = ")                  ' Stamp the log information with a date
                oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
                oWrite.WriteLine(err.ToString)              ' Write the passed text
                oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
                oWrite.Flush()
                oWrite.Close()                                  ' Close the file
            End If
        End If
        MsgBox(err.Message, MsgBoxStyle.Critical, "Error")  ' Show the user something happened
    End Sub

    ''' <summary>
    ''' Writes even when logging is off, then restores the previous flag; the text gets a
    ''' millisecond time suffix.
    ''' </summary>
    Public Shared Sub LogStringForce(ByVal str As String)
        Dim tmp As Boolean = fdoWrite
        fdoWrite = True
        LogString(str & " " & Date.Now.ToString("HH:mm:ss:fff"))
        fdoWrite = tmp
    End Sub
    Public Shared Sub LogString(ByVal err As String)

        If Not fdoWrite Then
            Exit Sub
        End If

        Dim sPath As String = Globals.WFStorePath & "\logs\"
        Dim sFile As String = Format(Date.Now, "MM_dd_yyyy") & ".txt"
        Dim oWrite As System.IO.StreamWriter

        If Not System.IO.File.Exists(sPath & sFile) Then
            System.IO.Directory.CreateDirectory(sPath)           ' Create new datestamped log file
            oWrite = New System.IO.StreamWriter(sPath & sFile)
            oWrite.Write(Date.Now & " = ")
            oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
            oWrite.Write(err.ToString)              ' Write the passed text
            oWrite.WriteLine(oWrite.NewLine)                ' Skip a line   
            oWrite.Close()                                  ' Close the file
        Else                                                ' Append todays existing log
            oWrite = System.IO.File.AppendText(sPath & sFile)
            oWrite.Write(Date.Now & " = ")                  ' Stamp the log information with a date
            oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
            oWrite.WriteLine(err.ToString)              ' Write the passed text
            oWrite.WriteLine(oWrite.NewLine)                ' Skip a line
            oWrite.Flush()
            oWrite.Close()                                  ' Close the file
        End If
    End Sub
    ''' <summary>
    ''' Goes through LogString, so nothing is written while DoWrite is false.
    ''' </summary>
    Public Shared Sub LogDebug(ByVal text As String)

        LogString(text)

    End Sub
    Public Shared Sub LogSql(ByVal err As String)



    End Sub

End Class
