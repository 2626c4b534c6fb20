Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Value checks for text boxes, grid cells and data rows, and the gzip packing of export files.
''' </summary>
Module GlobalCode
    ''' <summary>
    ''' The number in the value, or 0 when it is not numeric (empty text, letters, DBNull).
    ''' </summary>
    Public Function CheckDecimal(ByVal argValue As Object) As Decimal
        If IsNumeric(argValue) Then
            Return CDec(argValue)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' An empty string for DBNull or Nothing, else the value itself.
    ''' </summary>
    Public Function CheckDBNull(ByVal argValue As Object) As Object
        If argValue Is Nothing OrElse IsDBNull(argValue) Then
            Return ""
        End If
        Return argValue
    End Function

    ''' <summary>
    ''' Writes the file gzipped beside it, under the same name without its ".tmp" ending.
    ''' </summary>
    Public Sub Compress(ByVal fi As FileInfo)
        Using inFile As FileStream = fi.OpenRead()
            Using outFile As FileStream = File.Create(fi.FullName.Remove(fi.FullName.Length - fi.Extension.Length))
                Using gz As New GZipStream(outFile, CompressionMode.Compress)
                    inFile.CopyTo(gz)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Unpacks a gzipped file beside it as the same name with ".xml" added.
    ''' </summary>
    Public Sub Decompress(ByVal fi As FileInfo)
        Using inFile As FileStream = fi.OpenRead()
            Using gz As New GZipStream(inFile, CompressionMode.Decompress)
                Using outFile As FileStream = File.Create(fi.FullName & ".xml")
                    gz.CopyTo(outFile)
                End Using
            End Using
        End Using
    End Sub
End Module
