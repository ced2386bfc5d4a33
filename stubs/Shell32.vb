' Windows シェルのファイル詳細 (Shell32) のスタンドイン。
' 列は「名前」(ファイル名) と「タイトル」(ファイルに記録されたタイトルを TagLibSharp で読む) だけ。

Namespace Shell32

    Public Class Shell

        '本物と同じく、ないフォルダは Nothing
        Public Function [NameSpace](ByVal Dir As Object) As Folder
            If Not Directory.Exists(CStr(Dir)) Then Return Nothing
            Return New Folder(CStr(Dir))
        End Function

    End Class

    Public Class Folder

        Private ReadOnly Columns As String() = {"名前", "タイトル"}
        Private ReadOnly Dir As String

        Friend Sub New(ByVal Dir As String)
            Me.Dir = Dir
        End Sub

        '本物と同じく、ないファイルは Nothing
        Public Function ParseName(ByVal Name As String) As FolderItem
            If Not File.Exists(Path.Combine(Dir, Name)) Then Return Nothing
            Return New FolderItem(Path.Combine(Dir, Name))
        End Function

        '項目が Nothing なら列の見出し、列がなければ空文字
        Public Function GetDetailsOf(ByVal Item As Object, ByVal Column As Integer) As String
            ' Only two columns exist here, and any other index gives an empty string, while the
            ' real folder reports many more detail columns.
            If Column < 0 OrElse Column >= Columns.Length Then Return String.Empty
            If Item Is Nothing Then Return Columns(Column)
            Dim FilePath As String = DirectCast(Item, FolderItem).Path
            If Column = 0 Then Return IO.Path.GetFileName(FilePath)
            Try
                Using f As TagLib.File = TagLib.File.Create(FilePath)
                    Return If(f.Tag.Title, String.Empty)
                End Using
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

    End Class

    Public Class FolderItem

        Public ReadOnly Property Path As String

        Friend Sub New(ByVal Path As String)
            Me.Path = Path
        End Sub

    End Class

End Namespace
