''' <summary>
''' Saves and restores each DataGridView column's width and display position in one XML file per
''' grid. The file name is built from the application path, assembly name, parent control name and
''' grid name. SaveColInfo copies the columns into a ColWidths object and serializes it; SetColInfo
''' reads the same file back and applies it by column index. Both return 0 on success and -1 when
''' any step throws.
''' </summary>
Public Module basDataGridView

    ''' <summary>
    ''' Serialized by XmlSerializer through its public fields; both arrays are indexed by the grid's
    ''' column index.
    ''' </summary>
    Public Class ColWidths
        Public Widths() As Integer
        Public DisplayIndex() As Integer
    End Class

    Public Function SetColInfo(ByVal objDgv As System.Windows.Forms.DataGridView) As Integer

        Dim lngRet As Integer = 0
        Dim ioFileStream As System.IO.StreamReader
        Dim XMLD As System.Xml.Serialization.XmlSerializer
        Dim ColW As ColWidths
        Dim strFileName As String
        Dim lngCtr As Integer

        Try
            strFileName = Get_AppPath2() _
                    & "\" & My.Application.Info.AssemblyName() & "_" & objDgv.Parent.Name & "_" & objDgv.Name & ".xml"

            ' A missing file is not an error: the grid keeps its current layout and 0 is returned.
            If System.IO.File.Exists(strFileName) = False Then
                'ファイルがあるか最終チェック
                Exit Try
            End If

            ioFileStream = New System.IO.StreamReader(strFileName, System.Text.Encoding.Default)
            XMLD = New System.Xml.Serialization.XmlSerializer(GetType(ColWidths))
            ColW = CType(XMLD.Deserialize(ioFileStream), ColWidths)

            ' The saved arrays need at least as many entries as the grid has columns. If the grid
            ' has more, the index throws, the columns already set keep their new values, and -1 is
            ' returned.
            For lngCtr = 0 To objDgv.Columns.Count - 1
                objDgv.Columns(lngCtr).Width = ColW.Widths(lngCtr)
                objDgv.Columns(lngCtr).DisplayIndex = ColW.DisplayIndex(lngCtr)
            Next

        Catch exp As System.Exception
            lngRet = -1
        Finally
            If Not ioFileStream Is Nothing Then ioFileStream.Close()
        End Try

        SetColInfo = lngRet
    End Function

    Public Function SaveColInfo(ByVal objDgv As System.Windows.Forms.DataGridView) As Integer

        Dim lngRet As Integer = 0
        Dim ioFileStream As System.IO.FileStream
        Dim XMLD As System.Xml.Serialization.XmlSerializer

        Dim ColW As ColWidths
        Dim strFileName As String
        Dim lngCtr As Integer


        Try
            strFileName = Get_AppPath2() _
                & "\" & My.Application.Info.AssemblyName() & "_" & objDgv.Parent.Name & "_" & objDgv.Name & ".xml"

            ColW = New ColWidths
            ' ReDim takes the upper bound, so 3 columns give arrays with indexes 0 to 2.
            ReDim ColW.Widths(objDgv.Columns.Count - 1)
            ReDim ColW.DisplayIndex(objDgv.Columns.Count - 1)
            For lngCtr = 0 To objDgv.Columns.Count - 1
                ColW.Widths(lngCtr) = objDgv.Columns(lngCtr).Width
                ColW.DisplayIndex(lngCtr) = objDgv.Columns(lngCtr).DisplayIndex
            Next

            XMLD = New System.Xml.Serialization.XmlSerializer(GetType(ColWidths))

            ' FileMode.Create replaces any earlier file of the same name.
            ioFileStream = New System.IO.FileStream(strFileName, System.IO.FileMode.Create)

            XMLD.Serialize(ioFileStream, ColW)

            ioFileStream.Close()

        Catch exp As System.Exception
            lngRet = -1
        End Try

        SaveColInfo = lngRet
    End Function

End Module
