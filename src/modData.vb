' Builds typed columns for DataTables, reads and writes single string values in a DataSet, and
' loads and saves a DataSet as an XML file. Every routine returns True on success and False on
' failure, and passes the failure back through an optional ByRef ErrMsg instead of raising it.
' GetDataSetValue and SetDataSetValue find a row the same way: the first row whose index column
' equals the given value, with single quotes doubled. Because of that, a value written by one
' routine is read back by the other. LoadXMLdata replaces the caller's DataSet and lists its
' tables, and SaveXMLdata writes the set with its schema so that it loads back with the same
' column types.
Option Strict On
Option Explicit On
Option Infer Off

Module modData

    ''' <summary>
    ''' Adds an Int32 column with Name as both caption and column name, so new rows get
    ''' DefaultValue. The overload that runs is chosen by the type of DefaultValue. If the add
    ''' fails, for example because dt already has a column of that name, the error is logged, the
    ''' message goes to ErrMsg, and the result is False.
    ''' </summary>
    Public Function AddDataColumn(ByRef dt As DataTable, ByVal Name As String, _
                                  ByVal AllowNull As Boolean, ByVal DefaultValue As Integer, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Dim col As DataColumn = New DataColumn

        Try
            col.DataType = System.Type.GetType("System.Int32")
            col.AllowDBNull = AllowNull
            col.Caption = Name
            col.ColumnName = Name
            col.DefaultValue = DefaultValue
            dt.Columns.Add(col)
            AddDataColumn = True
        Catch e As Exception
            LogException(e, False)
            ErrMsg = e.Message
            AddDataColumn = False
        End Try

        col = Nothing

    End Function

    ''' <summary>
    ''' String version of the column helper. It works the same as the Int32 version, with the same
    ''' duplicate-name failure path.
    ''' </summary>
    Public Function AddDataColumn(ByRef dt As DataTable, ByVal Name As String, _
                                  ByVal AllowNull As Boolean, ByVal DefaultValue As String, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Dim col As DataColumn = New DataColumn

        Try
            col.DataType = System.Type.GetType("System.String")
            col.AllowDBNull = AllowNull
            col.Caption = Name
            col.ColumnName = Name
            col.DefaultValue = DefaultValue
            dt.Columns.Add(col)
            AddDataColumn = True
        Catch e As Exception
            LogException(e, False)
            ErrMsg = e.Message
            AddDataColumn = False
        End Try

        col = Nothing

    End Function

    ''' <summary>
    ''' DateTime version of the column helper. DefaultValue fills this column in rows created after
    ''' the column is added.
    ''' </summary>
    Public Function AddDataColumn(ByRef dt As DataTable, ByVal Name As String, _
                                  ByVal AllowNull As Boolean, ByVal DefaultValue As Date, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Dim col As DataColumn = New DataColumn

        Try
            col.DataType = System.Type.GetType("System.DateTime")
            col.AllowDBNull = AllowNull
            col.Caption = Name
            col.ColumnName = Name
            col.DefaultValue = DefaultValue
            dt.Columns.Add(col)
            AddDataColumn = True
        Catch e As Exception
            LogException(e, False)
            ErrMsg = e.Message
            AddDataColumn = False
        End Try

        col = Nothing

    End Function

    ''' <summary>
    ''' Single version of the column helper, with the same success and failure rules as the other
    ''' overloads.
    ''' </summary>
    Public Function AddDataColumn(ByRef dt As DataTable, ByVal Name As String, _
                                  ByVal AllowNull As Boolean, ByVal DefaultValue As Single, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Dim col As DataColumn = New DataColumn

        Try
            col.DataType = System.Type.GetType("System.Single")
            col.AllowDBNull = AllowNull
            col.Caption = Name
            col.ColumnName = Name
            col.DefaultValue = DefaultValue
            dt.Columns.Add(col)
            AddDataColumn = True
        Catch e As Exception
            LogException(e, False)
            ErrMsg = e.Message
            AddDataColumn = False
        End Try

        col = Nothing

    End Function

    ''' <summary>
    ''' Boolean version of the column helper, with the same success and failure rules as the other
    ''' overloads.
    ''' </summary>
    Public Function AddDataColumn(ByRef dt As DataTable, ByVal Name As String, _
                                  ByVal AllowNull As Boolean, ByVal DefaultValue As Boolean, _
                                  Optional ByRef ErrMsg As String = "") As Boolean
        Dim col As DataColumn = New DataColumn

        Try
            col.DataType = System.Type.GetType("System.Boolean")
            col.AllowDBNull = AllowNull
            col.Caption = Name
            col.ColumnName = Name
            col.DefaultValue = DefaultValue
            dt.Columns.Add(col)
            AddDataColumn = True
        Catch e As Exception
            LogException(e, False)
            ErrMsg = e.Message
            AddDataColumn = False
        End Try

        col = Nothing

    End Function

    Public Function GetDataSetValue(ByRef ds As DataSet, ByVal strTable As String, _
                                    ByVal strIndexColumn As String, _
                                    ByVal strIndexValue As String, _
                                    ByVal strValueColumn As String, _
                                    ByRef strValue As String, _
                                    Optional ByVal strDefault As String = Nothing, _
                                    Optional ByRef ErrMsg As String = "") As Boolean
        Dim dr() As DataRow

        Try

            ' Builds a filter such as Id = 'O''Brien' for the index value O'Brien, so a quote
            ' inside the value does not end the literal. Only dr(0) is used later, so if several
            ' rows match, the first one wins.
            dr = ds.Tables(strTable).Select(strIndexColumn & " = '" & Replace(strIndexValue, "'", "''") & "'")

            If dr.Length = 0 Then

                ' A missing row is treated as a failure only when the caller gave no default.
                If IsNothing(strDefault) Then

                    ErrMsg = "Record not found!"

                    Return False

                Else

                    strValue = strDefault

                    Return True

                End If

            Else

                ' Checks for DBNull first, because converting a DBNull to a String with CType
                ' would throw.
                If IsDBNull(dr(0)(strValueColumn)) Then

                    If IsNothing(strDefault) Then

                        ErrMsg = "Value is null!"

                        Return False

                    Else

                        strValue = strDefault

                        Return True

                    End If

                Else

                    strValue = CType(dr(0)(strValueColumn), String)

                    Return True

                End If

            End If

        Catch e As Exception

            ' Any error, including a missing table or column, also falls back to strDefault when
            ' one is given. In that case the caller gets True and no message.
            If IsNothing(strDefault) Then

                ErrMsg = "Error getting value:  " & e.Message

                Return False

            Else

                strValue = strDefault

                Return True

            End If

        End Try

    End Function

    Public Function LoadXMLdata(ByVal FileName As String, _
                                ByRef ds As DataSet, _
                                Optional ByRef TableNames() As String = Nothing, _
                                Optional ByRef ErrMsg As String = "") As Boolean
        Dim i As Integer

        Try

            If Not My.Computer.FileSystem.FileExists(FileName) Then

                ' Raised on purpose so that the Catch below reports a missing file through ErrMsg,
                ' the same way as any other failure.
                Throw New ApplicationException("XML data file """ & _
                                               FileName & """ not found!")

            Else

                ds = Nothing

                ' The caller's DataSet is replaced, not merged into, because ds is passed ByRef.
                ds = New DataSet

                ds.ReadXml(FileName, XmlReadMode.Auto)

                ' Sizes the array to the number of tables. When the file has no tables, ReDim to
                ' -1 gives an empty array.
                ReDim TableNames(ds.Tables.Count - 1)

                For i = 0 To ds.Tables.Count - 1

                    TableNames(i) = ds.Tables(i).TableName

                Next i

                Return True

            End If

        Catch e As Exception

            ErrMsg = e.Message

            Return False

        End Try

    End Function

    Public Function SaveXMLdata(ByVal FileName As String, ByRef ds As DataSet, _
                                Optional ByRef ErrMsg As String = "") As Boolean

        Try

            If My.Computer.FileSystem.FileExists(FileName) Then

                My.Computer.FileSystem.DeleteFile(FileName)

            End If

            ' Writing the schema inline lets the XmlReadMode.Auto read in LoadXMLdata restore the
            ' column types instead of reading every column as text.
            ds.WriteXml(FileName, XmlWriteMode.WriteSchema)

            Return True

        Catch e As Exception

            ErrMsg = "Error saving data to XML file """ & FileName & _
                     ":  " & e.Message

            Return False

        End Try

    End Function

    Public Function SetDataSetValue(ByRef ds As DataSet, ByVal strTable As String, _
                                    ByVal strIndexColumn As String, _
                                    ByVal strIndexValue As String, _
                                    ByVal strValueColumn As String, _
                                    ByVal strValue As String, _
                                    Optional ByRef ErrMsg As String = "") As Boolean
        Dim dr() As DataRow
        Dim drNew As DataRow

        Try

            ' Uses the same quote-doubled filter as GetDataSetValue, so both routines act on the
            ' same first matching row.
            dr = ds.Tables(strTable).Select(strIndexColumn & " = '" & Replace(strIndexValue, "'", "''") & "'")

            If dr.Length = 0 Then

                drNew = ds.Tables(strTable).NewRow

                ' A new row gets only the index and value columns. Its other columns take the
                ' defaults set when they were added, or DBNull if there is no default.
                drNew(strIndexColumn) = strIndexValue
                drNew(strValueColumn) = strValue

                ds.Tables(strTable).Rows.Add(drNew)

            Else

                dr(0)(strValueColumn) = strValue

            End If

            ' Commits every pending change in the whole DataSet, not just this row, so the rows
            ' are left marked as unchanged.
            ds.AcceptChanges()

            Return True

        Catch e As Exception

            ' Errors such as an unknown table or column, or a value that does not fit the column
            ' type, end up here.
            ErrMsg = "Error setting value:  " & e.Message

            Return False

        End Try

    End Function

End Module
