''' <summary>
''' Each instance drives one dialog: the constructor used decides whether the open or the save
''' methods can run. Found names are kept in FileName.
''' </summary>
Public Class FileOps

    ' Contains member functions to handle loading and saving files to disk

    ' Private Data Members

    ' File type extension and description.
    Private _FileExtension As String
    Private _Title As String
    ' Dialog boxes.
    Private _OpenFileDialog As New OpenFileDialog
    ''' <summary>
    ''' No New here, so this stays Nothing unless the SaveFileDialog constructor sets it; the save
    ''' methods need that constructor.
    ''' </summary>
    Private _SaveFileDialog As SaveFileDialog
    ' Save and Load Text.
    Private _TextSave As String
    Private _TextLoad As String
    ' Save and Load FileName.
    Private _FileName As String

  ' Public Management functions.

    ReadOnly Property TextLoad() As String
        Get
            Return _TextLoad
        End Get
    End Property

    WriteOnly Property TextSave() As String
        Set(ByVal Value As String)
            _TextSave = Value
        End Set
    End Property

    ReadOnly Property FileName() As String
        Get
            Return _FileName
        End Get
    End Property

  ' Constructors
    Public Sub New(ByVal FileExtension As String, ByVal Title As String, ByVal OpenFileDialog As OpenFileDialog)
        _FileExtension = FileExtension
        _Title = Title
        _OpenFileDialog = OpenFileDialog
    End Sub

    Public Sub New(ByVal FileExtension As String, ByVal Title As String, ByVal SaveFileDialog As SaveFileDialog)
        _FileExtension = FileExtension
        _Title = Title
        _SaveFileDialog = SaveFileDialog
    End Sub

  ' Public Subs and Functions
    Public Sub FileOpenAndReadText()

        ' Read Text.
        ' Open and read text file.
        ' First, set the options for the FileOpen dialog box.
        _OpenFileDialog.DefaultExt = _FileExtension
        ' FileExtension is given without a dot. With extension "txt" and title "Text" the filter
        ' is "Text Files (*.txt)|*.txt".
        _OpenFileDialog.Filter = _Title & " Files (*." & _FileExtension & ")|*." & _FileExtension
        _OpenFileDialog.FilterIndex = 1

        ' Show the FileOpen dialog box.
        Dim result As DialogResult = _OpenFileDialog.ShowDialog
        ' Click Cancel?
        If result <> DialogResult.OK Then
            ' Every failed pick clears TextLoad, so callers can test it for ""; FileName keeps its
            ' last value.
            _TextLoad = ""
            Return
        End If

        ' Empty filename?
        If _OpenFileDialog.FileName.Length = 0 Then
            _TextLoad = ""
            Return
        End If

        ' Check filetype.
        If String.Compare(GetExtension(_OpenFileDialog.FileName), _FileExtension, True) <> 0 Then
            MsgBox("Not a valid file.")
            _TextLoad = ""
            Return
        End If

        ' Filename is OK, load text.
        LoadFunction(_OpenFileDialog.FileName)
    End Sub

    ''' <summary>
    ''' Reads the whole file into TextLoad. FileName then holds only the bare name, with folder and
    ''' extension stripped.
    ''' </summary>
    Public Sub LoadFunction(ByVal Filename As String)
        ' Load text from file.
        Dim ts As New IO.StreamReader(Filename)
        _TextLoad = ts.ReadToEnd
        ts.Close()
        ts = Nothing

        ' Get fileName.
        _FileName = GetFileName(Filename)
    End Sub

    Public Function GetFileOpenName() As Boolean

        ' Read Text.
        ' Open and read text file.
        ' First, set the options for the FileOpen dialog box.
        _OpenFileDialog.DefaultExt = _FileExtension
        _OpenFileDialog.Filter = _Title & " Files (*." & _FileExtension & ")|*." & _FileExtension
        _OpenFileDialog.FilterIndex = 1

        ' Show the FileOpen dialog box.
        Dim result As DialogResult = _OpenFileDialog.ShowDialog
        ' Click Cancel?

        If result <> DialogResult.OK Then
            _TextLoad = ""
            Return False
        End If

        ' Empty filename?
        If _OpenFileDialog.FileName.Length = 0 Then
            _TextLoad = ""
            Return False
        End If

        ' Check filetype.
        If String.Compare(GetExtension(_OpenFileDialog.FileName), _FileExtension, True) <> 0 Then
            MsgBox("Not a valid file.")
            _TextLoad = ""
            Return False
        End If

        ' Filename is OK.
        _FileName = _OpenFileDialog.FileName
        Return True

    End Function

    Public Function FileSaveText() As Boolean

        ' Write Text.

        _SaveFileDialog.DefaultExt = _FileExtension
        _SaveFileDialog.Filter = _Title & " Files (*." & _FileExtension & ")|*." & _FileExtension
        _SaveFileDialog.FilterIndex = 1

        ' Show dialog box.
        If _SaveFileDialog.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        ' Empty filename?
        If _SaveFileDialog.FileName.Length = 0 Then
            Return False
        End If

        ' Creates or overwrites the chosen file; no extension check is made on save.
        Dim ts As New IO.StreamWriter(_SaveFileDialog.FileName)
        ts.Write(_TextSave)
        ts.Close()
        ts = Nothing

        ' Get fileName.
        _FileName = GetFileName(_SaveFileDialog.FileName)
        Return True

    End Function

    Public Function GetFileSaveName() As Boolean

        ' Write Text.

        _SaveFileDialog.DefaultExt = _FileExtension
        _SaveFileDialog.Filter = _Title & " Files (*." & _FileExtension & ")|*." & _FileExtension
        _SaveFileDialog.FilterIndex = 1

        ' Show dialog box.
        If _SaveFileDialog.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        ' Empty filename?
        If _SaveFileDialog.FileName.Length = 0 Then
            Return False
        End If

        ' Filename OK.
        _FileName = _SaveFileDialog.FileName
        Return True

    End Function

  ' Private Subs and Functions
    Private Function GetFileName(ByVal flname As String) As String

        ' Return the filename, if any, of a filename with path.
        Dim i, lastslash As Integer

        ' Starting at -1 keeps the whole string when it has no backslash.
        lastslash = -1
        For i = 0 To flname.Length - 1
            If flname.Substring(i, 1) = "\" Then lastslash = i
        Next
        GetFileName = flname.Substring(lastslash + 1)
        ' Cut at the last dot: "C:\data\plot.v1.txt" gives "plot.v1".
        i = GetFileName.LastIndexOf(".")
        If i <> -1 Then
            GetFileName = GetFileName.Substring(0, i)
        End If
    End Function

    Private Function GetExtension(ByVal flname As String) As String

        ' Return the extension, if any, of a filename with path.
        Dim i, lastslash As Integer

        lastslash = -1
        For i = 0 To flname.Length - 1
            If flname.Substring(i, 1) = "\" Then lastslash = i
        Next
        GetExtension = flname.Substring(lastslash + 1)
        i = GetExtension.LastIndexOf(".")
        If i <> -1 Then
            GetExtension = GetExtension.Substring(i + 1)
        Else
            ' A name with no dot has no extension, so "" is returned.
            GetExtension = ""
        End If

    End Function

End Class
