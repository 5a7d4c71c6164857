''' <summary>
''' Build step: writes the page's string resource, the literal markup that the compiled page class
''' (src/ASP) reads by offset and size, as a Win32 resource file (type 0xEBB, name 101) for App.dll.
''' Each slot takes the .aspx's own markup for its spot.
''' Arguments: the .aspx, the .res file to write.
''' </summary>
Module PageStringResource

    ' The class's slots in offset order: the size that the class reads, and the markup of that spot (group 1).
    Private ReadOnly Slots As (Size As Integer, Markup As String)() = {
        (457, "jquery-ui-1\.10\.0\.custom\.css""[^>]*/>(.*?)<link href=""\.\./CSS/jquery\.datetimepicker"),
        (2757, "jquery-DT-pagination\.css""[^>]*/>(.*?)<%="),
        (6196, "Request\(""Tbslno""\)\) %>(.*?)<%="),
        (2676, "btnSave\.ClientID%>(.*?)</head>"),
        (504, "<HeaderTemplate>(.*?)<asp:TextBox"),
        (725, "<ContentTemplate>(.*?)<asp:DropDownList"),
        (449, "</asp:Repeater>\s*</div>(.*?)<asp:Button"),
        (279, "</asp:ScriptManager>(.*?)<asp:UpdateProgress")}

    Function Main(args As String()) As Integer
        Dim markup As String = System.IO.File.ReadAllText(args(0))
        Dim utf8 As New System.Text.UTF8Encoding(False)
        Dim data As New System.IO.MemoryStream
        For Each slot In Slots
            Dim found = System.Text.RegularExpressions.Regex.Match(markup, slot.Markup, System.Text.RegularExpressions.RegexOptions.Singleline)
            Dim text As String = found.Groups(1).Value
            ' Markup longer than its slot goes in without its indentation.
            If utf8.GetByteCount(text) > slot.Size Then text = System.Text.RegularExpressions.Regex.Replace(text, "(?m)^[ \t]+", "")
            Dim room As Integer = slot.Size - utf8.GetByteCount(text)
            If Not found.Success Or room < 0 Then
                Console.Error.WriteLine("{0}: no markup of at most {1} bytes for the pattern {2}", args(0), slot.Size, slot.Markup)
                Return 1
            End If
            ' The rest of the slot is spaces after the markup's first line break, where they are harmless.
            Dim bytes As Byte() = utf8.GetBytes(text.Insert(text.IndexOf(vbLf) + 1, New String(" "c, room)))
            data.Write(bytes, 0, bytes.Length)
        Next
        Using writer As New System.IO.BinaryWriter(System.IO.File.Create(args(1)))
            WriteResource(writer, 0, 0, New Byte() {})
            WriteResource(writer, &HEBB, 101, data.ToArray())
        End Using
        Return 0
    End Function

    ' One entry of a .res file: data size, header size, type and name as ordinals, then version, flags,
    ' language, version and characteristics (all 0), then the data padded to four bytes.
    Private Sub WriteResource(writer As System.IO.BinaryWriter, type As UShort, name As UShort, data As Byte())
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS) : writer.Write(type)
        writer.Write(&HFFFFUS) : writer.Write(name)
        writer.Write(New Byte(15) {})
        writer.Write(data)
        writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
    End Sub

End Module
