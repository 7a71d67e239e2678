''' <summary>
''' Calls each public class of the Functions library, and SystemMailer's mailbox calls for a
''' registered address, on what the command line gives, and prints the results.
''' </summary>
Module Example
    ''' <summary>
    ''' The first four arguments are required; ADDRESS and KEYWORD are optional.
    ''' </summary>
    Private Const mcst_strUsage As String = "Example.exe TEXT DATE1 DATE2 FILEPATTERN [ADDRESS [KEYWORD]]"

    Sub Main(ByVal args() As String)
        ' With fewer than four arguments, only the usage line is printed.
        If args.Length < 4 Then
            Console.WriteLine(mcst_strUsage)
            Exit Sub
        End If

        Dim objCharacter As New Character
        Console.WriteLine("LenB: " & objCharacter.LenB(args(0)))
        Console.WriteLine("LeftB(4): " & objCharacter.LeftB(args(0), 4))
        Console.WriteLine("MidB(3, 4): " & objCharacter.MidB(args(0), 3, 4))
        Console.WriteLine("RightB(4): " & objCharacter.RightB(args(0), 4))
        Console.WriteLine("Repeat(2): " & objCharacter.Repeat(args(0), 2))

        ' CDate parses both dates with the current culture, and the result is printed as a time of
        ' day.
        Console.WriteLine("TimeDiff: " & Format(New DateTime().gfnc_datTimeDiff(CDate(args(1)), CDate(args(2))), "HH:mm:ss"))

        Dim objFileSystem As New FileSystem
        ' The second call passes True, which the label reports as the count including sub-folders.
        Console.WriteLine("Files: " & objFileSystem.gfnc_intFileCount(args(3)) & ", with sub-folders: " & objFileSystem.gfnc_intFileCount(args(3), True))
        Dim objFiles As DataTable = objFileSystem.gfnc_objFileList(args(3))
        ' The list may be Nothing, in which case no rows are printed.
        If objFiles IsNot Nothing Then
            For Each objRow As DataRow In objFiles.Rows
                Console.WriteLine("  " & String.Join(" | ", objRow.ItemArray))
            Next
        End If
        ' The folder pattern is the folder of FILEPATTERN joined with "*"; for example,
        ' C:\logs\*.txt gives C:\logs\*.
        Dim strFolders As String = Path.Combine(Path.GetDirectoryName(args(3)), "*")
        Console.WriteLine("Folders: " & String.Join(", ", objFileSystem.gfnc_strFolderName(strFolders)))

        Console.WriteLine("EventLog:" & vbNewLine & New EventLog().gfnc_strGetEventLog(Nothing))
        Console.WriteLine("Services:" & vbNewLine & New Service().gfnc_strServiceLog(Nothing, "."))

        ' The mailbox part runs only when a fifth argument is given, and only for an address that
        ' gfnc_blnMailAddress accepts.
        If args.Length > 4 Then
            Dim clsSysMail As New SystemMailer("Example")
            If clsSysMail.gfnc_blnMailAddress(args(4)) Then
                Dim strKeyWord As String = If(args.Length > 5, args(5), "")
                Console.WriteLine("Mail:")
                ' False leaves the read messages on the server; the tests show that True deletes
                ' the matches.
                For Each objRow As DataRow In clsSysMail.gfnc_objGetMail(False, strKeyWord).Rows
                    Console.WriteLine("  " & String.Join(" | ", objRow.ItemArray))
                Next
                ' Without a keyword, nothing is deleted.
                If strKeyWord.Length > 0 Then
                    Console.WriteLine("Deleted: " & clsSysMail.gfnc_blnDeleteMail(strKeyWord))
                End If
            End If
        End If
    End Sub
End Module
