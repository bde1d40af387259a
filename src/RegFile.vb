Option Strict On
Option Explicit On 
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO
Imports System.Runtime.InteropServices
''' <summary>
''' Classe per rappresentare un file prodotto dalla registrazione o 
''' derivazione dei DLL
''' </summary>
Public Class RegFile

    ''' <summary>
    ''' Stored as the "name" attribute. The value may start with a placeholder for the program
    ''' folder or the system folder.
    ''' </summary>
    <XmlAttribute("name")> Public Property File() As String

    ''' <summary>
    ''' Rebuilt on every read and never serialized. File must not be Nothing, and placeholder
    ''' matching is case-sensitive.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property Path() As String 'Percorso completo dove si trova il file
        Get
            Dim sRet As String
            If File.StartsWith("%ECPROGRAM%") Then

                sRet = IniGet("Ec-Menu", "Percorsi", "Programmi", "") 'Upper Case non meno!!!
                ' The trailing backslash is trimmed so the separator after the placeholder is not
                ' doubled. For example, "C:\Prog\" with "%ECPROGRAM%\bin\a.dll" gives
                ' "C:\Prog\bin\a.dll".
                If sRet.EndsWith("\") Then
                    sRet = sRet.Remove(sRet.Length - 1)
                End If
                ' Replace substitutes every occurrence of the placeholder, not only the leading
                ' one.
                Return File.Replace("%ECPROGRAM%", sRet)
            ElseIf File.StartsWith("%SYSTEM%") Then
                ' 260 characters matches the MAX_PATH buffer that SHGetFolderPath requires.
                Dim sb As New StringBuilder(260)

                SHGetFolderPath(Nothing, CSIDL_SYSTEMX86, Nothing, SHGFP_TYPE_CURRENT, sb)
                sRet = sb.ToString

                If sRet.EndsWith("\") Then
                    sRet = sRet.Remove(sRet.Length - 1)
                End If

                Return File.Replace("%SYSTEM%", sb.ToString)

            Else
                Return File
            End If

        End Get

    End Property

    ''' <summary>
    ''' Funzione per recuperare dal .ini file di configurazione di EC-Win 
    ''' i percorsi programmi e listini.
    ''' </summary>
    Public Function IniGet(ByVal vstrFile As String, _
    ByVal vstrSezione As String, _
    ByVal vstrItem As String, _
    Optional ByVal vstrDefault As String = "") As String

        Dim strString As String
        Dim lngChars As Integer
        Dim strFile As String
        Dim strtmp As String
        Dim strPath As String

        strFile = vstrFile


        If System.IO.Path.GetExtension(strFile) = "" Then strFile = vstrFile & ".INI"

        ' Preallocated buffer for the API to fill; values longer than 4096 characters are
        ' truncated.
        strString = Space(4096)

        If System.IO.Path.GetDirectoryName(strFile) = "" Then 'Se non ha Path uso i path di EC-Win punto!!
            strtmp = ""
            lngChars = Len(strString)
            strPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Valvano\" & strFile
            ' Declare passes the String as a writable ANSI buffer. The return value counts the
            ' copied characters without the terminator.
            lngChars = GetPrivateProfileString(vstrSezione, vstrItem, strtmp, strString, lngChars, strPath)
            ' A return of 0 also covers a key that is present but empty, so an empty value moves
            ' on to the next location.
            If lngChars = 0 Then 'Se File non trovato Prova cosi'
                strPath = ""
                lngChars = Len(strString)
                strtmp = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles) & "\Valvano\" & strFile
                lngChars = GetPrivateProfileString(vstrSezione, vstrItem, strPath, strString, lngChars, strtmp)
                If lngChars = 0 Then 'Se File non trovato Prova cosi'
                    strPath = ""
                    ' With no directory in the name, the API looks in the Windows directory.
                    lngChars = GetPrivateProfileString(vstrSezione, vstrItem, strPath, strString, Len(strString), strFile)
                End If
            End If
        Else 'Se ha directory
            strPath = ""
            lngChars = GetPrivateProfileString(vstrSezione, vstrItem, strPath, strString, Len(strString), strFile)
        End If

        ' The default is used only after every location returned nothing.
        If lngChars = 0 Then
            strString = vstrDefault
            lngChars = Len(strString)
        End If

        IniGet = Left(strString, lngChars)

    End Function
    Const CSIDL_SYSTEMX86 = &H29
    Const SHGFP_TYPE_CURRENT = &H0

    <DllImport("shell32.dll", EntryPoint:="SHGetFolderPath")> _
    Private Shared Function SHGetFolderPath(ByVal hwndOwner As IntPtr, _
      ByVal nFolder As Integer, ByVal hToken As IntPtr, _
      ByVal dwFlags As Integer, ByVal pszPath As System.Text.StringBuilder) As Integer
    End Function

    Private Declare Function GetPrivateProfileString Lib "kernel32" _
      Alias "GetPrivateProfileStringA" _
      (ByVal lpApplicationName As String, _
      ByVal lpKeyName As String, _
      ByVal lpDefault As String, _
      ByVal lpReturnedString As String, _
      ByVal nSize As Integer, _
      ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' CTOR
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Istanza un file a partire dal path
    ''' </summary>
    Public Sub New(ByVal strFile As String)
        File = strFile
    End Sub
End Class
