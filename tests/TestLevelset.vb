''' <summary>
''' A level for the levelset files that the tests write, in the layout GameLoadLevelset reads.
''' </summary>
Friend Class TestLevel
    Public Side As Integer = 20
    Public Cells(1, 19, 19) As Integer
    Public Title As String = "First"
    Public Hint As String = "(none)"
    Public Time As Integer = 0
    Public Moves As Integer = 0
    ''' <summary>
    ''' Start direction by tile index.
    ''' </summary>
    Public Directions As New Dictionary(Of Integer, Integer)

    Sub New(Optional ByVal Side As Integer = 20)
        Me.Side = Side
        ReDim Cells(1, Side - 1, Side - 1)
        ' The player stands at row 5, column 5, facing down.
        Cells(1, 5, 5) = 1
    End Sub

    Function Put(ByVal Layer As Integer, ByVal Row As Integer, ByVal Col As Integer, ByVal Tile As Integer) As TestLevel
        Cells(Layer, Row, Col) = Tile
        Return Me
    End Function

    ''' <summary>
    ''' Writes the levels to a new file under the temp folder and returns its path.
    ''' </summary>
    Shared Function Write(ByVal ParamArray Levels As TestLevel()) As String
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "remazed-" & Guid.NewGuid().ToString("N") & ".set")
        Using Writer As New IO.BinaryWriter(IO.File.Create(Path))
            Writer.Write(Text.Encoding.ASCII.GetBytes("remazed"))
            Writer.Write(Levels.Length)
            Writer.Write(Levels(0).Side * Levels(0).Side)
            For Each Level In Levels
                For Layer = 0 To 1
                    For Row = 0 To Level.Side - 1
                        For Col = 0 To Level.Side - 1
                            Writer.Write(CByte(Level.Cells(Layer, Row, Col)))
                        Next
                    Next
                Next
                Dim Records As New List(Of Byte)
                For Each Pair In Level.Directions
                    Records.AddRange(BitConverter.GetBytes(Pair.Key))
                    Records.AddRange(BitConverter.GetBytes(Pair.Value))
                Next
                Dim Headers = {Text.Encoding.ASCII.GetBytes(Level.Title), Text.Encoding.ASCII.GetBytes(Level.Hint), BitConverter.GetBytes(Level.Time), BitConverter.GetBytes(Level.Moves), Records.ToArray()}
                Writer.Write(Headers.Length)
                For Header = 1 To Headers.Length
                    Writer.Write(Header)
                    Writer.Write(Headers(Header - 1).Length)
                    Writer.Write(Headers(Header - 1))
                Next
            Next
        End Using
        Return Path
    End Function
End Class
