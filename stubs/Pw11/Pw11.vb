' Stand-in for the drawing program (a host program, not rebuilt here). PrjMng starts it as
'   /m /l:N /h:H /n:"NAME" "PATH"            open PATH, making an empty data file when there is none
'   /c /l:0 /h:H /n:"NAME" /p:"NEW" "SRC"    make the data file NEW from SRC
' and it prints one line saying what it did with which arguments.

Module Pw11

    Sub Main(args As String())
        Dim options = String.Join(" ", args.Take(args.Length - 1))
        Dim file = args.Last()
        If args(0) = "/c" Then
            Dim target = args.First(Function(a) a.StartsWith("/p:")).Substring(3)
            IO.File.Copy(file, target, True)
            Console.WriteLine("Pw11 stand-in: made {0} from {1} ({2})", target, file, options)
        Else
            If Not IO.File.Exists(file) Then IO.File.WriteAllText(file, "")
            Console.WriteLine("Pw11 stand-in: opened {0} ({1})", file, options)
        End If
    End Sub

End Module
