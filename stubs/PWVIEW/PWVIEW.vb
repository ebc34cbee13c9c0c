' Stand-in for the drawing program's 3D viewer (a host program, not rebuilt here). PrjMng starts
' it as  /m "XML"  with a project-list XML; it prints the name and floors of each project in it.
Module PWVIEW

    Sub Main(args As String())
        For Each p In XDocument.Load(args.Last()).Root.Elements("Project")
            Console.WriteLine("PWVIEW stand-in: {0}: {1}", p.Element("ProjectName").Value,
                              String.Join(" ", p.Element("FloorList").Elements("Floor").Select(Function(f) f.Element("DataName").Value)))
        Next
    End Sub

End Module
