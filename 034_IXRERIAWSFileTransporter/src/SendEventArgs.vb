Public Class SendEventArgs : Inherits EventArgs
  Private _DestinationFileName As String
  Private _chunkNumber As Integer
  Private _totalChunks As Integer
  Private _chunkData() As Byte

  Public Sub New(ChunkNumber As Integer, TotalChunks As Integer, ChunkData() As Byte, DestinationFileName As String)
    _chunkNumber = ChunkNumber
    _totalChunks = TotalChunks
    ' The array reference is stored as passed, so the caller and handlers share the same bytes.
    _chunkData = ChunkData
    _DestinationFileName = DestinationFileName
  End Sub
  ''' <summary> Name of File Transfered </summary>
  ReadOnly Property DestinationFileName As String
    Get
      Return _DestinationFileName
    End Get
  End Property
  ''' <summary> Number Representing current Chunk </summary>
  ReadOnly Property ChunkNumber As Integer
    Get
      Return _chunkNumber
    End Get
  End Property
  ''' <summary> Total Number of Chunks for File </summary>
  ReadOnly Property TotalChunks As Integer
    Get
      Return _totalChunks
    End Get
  End Property
  ''' <summary> Current Chunk of Data </summary>
  Property ChunkData As Byte()
    Get
      Return _chunkData
    End Get
    Set(value As Byte())
      _chunkData = value
    End Set
  End Property
  ''' <summary> Percentage Complete for Send </summary>
  ReadOnly Property PercentComplete As Integer
    Get
      ' A zero or negative total returns 0 instead of dividing by zero.
      If TotalChunks <= 0 Then Return 0
      If ChunkNumber <= 0 Then Return 0
      ' Integer division truncates, so chunk 1 of 3 gives 33 and chunk 3 of 3 gives 100. The
      ' value is not clamped and exceeds 100 when ChunkNumber is above TotalChunks.
      Return (ChunkNumber * 100) \ TotalChunks
    End Get
  End Property
End Class
