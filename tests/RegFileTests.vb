Imports RegistraCOM

''' <summary>
''' RegFile's paths and IniGet through the native stand-in, and mdlXML's file round trip.
''' </summary>
Public Class RegFileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a unique temp root, which Dispose deletes.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "regfile-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(dir, "config", "Valvano"))
        Directory.CreateDirectory(Path.Combine(dir, "win"))
        ' Both variables are redirected into the temp root, so the two folders IniGet searches are
        ' the config subfolder and win created above.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(dir, "config"))
        Environment.SetEnvironmentVariable("WINDIR", Path.Combine(dir, "win"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Sub WriteIni(folder As String, programmi As String)
        ' The section is written in lower case and the key in upper case with spaces around it,
        ' while the tests ask for "Percorsi" and "Programmi", so the lookup must ignore case and
        ' surrounding spaces.
        File.WriteAllText(Path.Combine(dir, folder, "Ec-Menu.INI"), "[percorsi]" & vbLf & " PROGRAMMI = " & programmi & vbLf)
    End Sub

    <Fact>
    Public Sub XmlListGivesFullPaths()
        WriteIni("config/Valvano", "C:\Prog\")
        Dim xml As String = Path.Combine(dir, "list.xml")
        XmlSaveToFile(New List(Of RegFile) From {New RegFile("/opt/a.dll"), New RegFile("%ECPROGRAM%\bin\b.ocx"), New RegFile("%SYSTEM%\c.dll")}, xml)
        Dim lst As New List(Of RegFile)
        XmlLoadFromFile(xml, lst)
        ' %ECPROGRAM% becomes the PROGRAMMI value "C:\Prog\" without a doubled backslash, %SYSTEM%
        ' becomes WINDIR plus "/SysWOW64", and a plain path passes through unchanged.
        Assert.Equal({"/opt/a.dll", "C:\Prog\bin\b.ocx", Path.Combine(dir, "win") & "/SysWOW64\c.dll"}, lst.Select(Function(f) f.Path))
    End Sub

    <Fact>
    Public Sub IniGet_TakesApplicationDataThenWindowsFolderThenDefault()
        Dim f As New RegFile
        Assert.Equal("none", f.IniGet("Ec-Menu", "Percorsi", "Programmi", "none"))
        WriteIni("win", "/from/windir")
        Assert.Equal("/from/windir", f.IniGet("Ec-Menu", "Percorsi", "Programmi", "none"))
        WriteIni("config/Valvano", "/from/appdata")
        ' With both files present, the value from the config folder wins over the one from the
        ' Windows folder.
        Assert.Equal("/from/appdata", f.IniGet("Ec-Menu", "Percorsi", "Programmi", "none"))
        ' A key that is absent still falls back to the default even when the file exists.
        Assert.Equal("none", f.IniGet("Ec-Menu", "Percorsi", "Listini", "none"))
    End Sub

    <Fact>
    Public Sub XmlLoadFromFile_EmptyFileLeavesTheObject()
        Dim xml As String = Path.Combine(dir, "empty.xml")
        File.WriteAllText(xml, "")
        Dim lst As New List(Of RegFile) From {New RegFile("kept.dll")}
        Dim obj As Object = lst
        ' Loading an empty file leaves the passed variable pointing at the same list.
        XmlLoadFromFile(xml, obj)
        Assert.Same(lst, obj)
    End Sub
End Class
