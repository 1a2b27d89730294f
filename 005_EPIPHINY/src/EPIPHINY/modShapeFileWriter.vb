' Writes point shapefiles: a .shp file with a 100-byte header and one record per location, plus a
' .shx index of record offsets in 16-bit words. It also holds helpers that build a .dbf table and
' shorten or check .dbf field names. Table2Arc is the entry point for a database table. It stores
' the paths and table name in module fields, deletes old .shp/.shx files, loads the column schema
' into aobjFields through GetFieldInfo, requires the two coordinate columns, and then calls the
' parameterless CreateShapeFile. CreateDBF reads the same module fields and aobjFields, so
' Table2Arc's setup and GetFieldInfo must run first. Header integers are made big-endian by
' convertEndian, while the version, shape types and doubles stay little-endian.
Option Explicit On
Imports System.Data.OleDb
Imports System.IO
Namespace EPIPHINY
Module modShapeFileWriter

    ''' <summary>
    ''' These four paths and names are set only by Table2Arc. DeleteFiles, the parameterless
    ''' CreateShapeFile and CreateDBF read them; the public CreateShapeFile overload and the name
    ''' helpers do not.
    ''' </summary>
    Dim strDBPath As String
    Dim strOutputPath As String
    Dim strOutputName As String
    Dim strSelectedTableName As String
    ''' <summary>
    ''' Holds one clsDbfField per column of strSelectedTableName, with a zero-based fldPos.
    ''' GetFieldInfo rebuilds it on each run. Table2Arc reads it for the coordinate check, and
    ''' CreateDBF reads it for descriptors and record layout.
    ''' </summary>
    Dim aobjFields As New ArrayList
    ''' <summary>
    ''' The .dbf field-name limit that MakeShortFieldNameForDBF and FieldNameCheckingForDBF test
    ''' against. GetFieldInfo enforces the same 10 characters through its own byte array, not
    ''' through this field.
    ''' </summary>
    Dim intMaxFieldLengeth As Integer = 10

#Region "Table2Arc 2006.08.24"
    ''' <summary>
    ''' Returns True only when the inputs are non-empty, old files are removed, the schema loads,
    ''' both coordinate columns exist and CreateShapeFile succeeds. Every failure shows its own
    ''' message box and returns False, so callers need no extra error display.
    ''' </summary>
    Public Function Table2Arc(ByVal strGivenDBPath As String, ByVal strGivenShapeFileRootDirectory As String, ByVal strGivenShapeFileName As String, ByVal strGivenQueryResultTableName As String) As Boolean

        ' Len of a Nothing string is 0, so null arguments are rejected here along with empty ones.
        If (Len(strGivenDBPath) = 0) Or (Len(strGivenShapeFileRootDirectory) = 0) Or (Len(strGivenShapeFileName) = 0) Or (Len(strGivenQueryResultTableName) = 0) Then
            MessageBox.Show("Invalid input", "Table2Arc", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        strDBPath = strGivenDBPath
        strOutputPath = strGivenShapeFileRootDirectory
        strOutputName = strGivenShapeFileName
        strSelectedTableName = strGivenQueryResultTableName

        ' Old files are removed before any schema work, so a locked .shp or .shx stops the run
        ' before a connection is opened. Only those two extensions are deleted here.
        If DeleteFiles() = False Then
            MessageBox.Show("An error has occured while trying to overwrite the existing files." & vbCrLf & _
                            "Please choose a different name or location for your shapefile", "Table2Arc", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        'make sure we have coordinate columns
        Dim patchConnection As New OleDb.OleDbConnection
        Dim patchCommand As New OleDb.OleDbCommand
        Dim patchSchemaTable As New DataTable("GetColumns")
        Dim strConnectionString As String

        ' The path must be assigned before ConnectionString is read, because the shared
        ' g_objConnString object builds the string from it. The parameterless CreateShapeFile
        ' repeats the same two steps for its own connection.
        g_objConnString.ConnectionFilePath = strDBPath
        strConnectionString = g_objConnString.ConnectionString
        patchConnection.ConnectionString = strConnectionString

        Try
            patchConnection.Open()
            'find coordinate columns

            Dim restrictions(2) As [Object]
            ' For the OLE DB Columns schema rowset, the third restriction is the table name. The
            ' catalog and schema entries are left Nothing, so they are not restricted.
            restrictions(2) = strSelectedTableName

            ' Returns one row per column of the named table. A table that does not exist gives
            ' zero rows, which leaves aobjFields empty, so the coordinate check below fails with
            ' the validation message rather than an exception.
            patchSchemaTable = patchConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, restrictions)

            If GetFieldInfo(patchSchemaTable) = False Then
                MessageBox.Show("An error has occured retrieving field information for the table you have specified", "Table2Arc", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim blnHaveEasting As Boolean = False
            Dim blnHaveNorthing As Boolean = False

            Dim objField As clsDbfField
            ' The comparison uses the full trimmed, uppercased fldName, not the 10-character name
            ' bytes. A 14-character name such as EASTCOORDINATE still matches even though its
            ' stored .dbf name is cut to EASTCOORDI.
            For Each objField In aobjFields

                If objField.fldName.ToUpper = "EASTCOORDINATE" Then
                    blnHaveEasting = True
                End If

                If objField.fldName.ToUpper = "NORTHCOORDINATE" Then
                    blnHaveNorthing = True
                End If
            Next

            'check if both coordinate columns exist
            If blnHaveEasting = False Or blnHaveNorthing = False Then
                MessageBox.Show("Please validate the table to make sure you have coordinate columns (EASTCOORDINATE & NORTHCOORDINATE)", "Table2Arc", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ' Called while patchConnection is still open. CreateShapeFile opens and closes its
                ' own connection, so the two never share one.
                If CreateShapeFile() = False Then
                    MessageBox.Show("An error occurred while generating the shapefile.", "Table2Arc", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The Finally block runs after each Return inside the Try, so the schema connection is
            ' closed on every exit path, including a failed Open.
            patchConnection.Close()
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Builds each path as folder, backslash, name and extension, the same way both CreateShapeFile
    ''' versions do. Any IO exception, such as a file held open elsewhere, is shown and turned into
    ''' False.
    ''' </summary>
    Private Function DeleteFiles() As Boolean
        Try
            If File.Exists(strOutputPath & "\" & strOutputName & ".shp") Then
                File.Delete(strOutputPath & "\" & strOutputName & ".shp")
            End If
            If File.Exists(strOutputPath & "\" & strOutputName & ".shx") Then
                File.Delete(strOutputPath & "\" & strOutputName & ".shx")
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills aobjFields with one clsDbfField per schema row, emptied first of an earlier table's
    ''' fields. Any conversion or lookup error shows a message and returns False.
    ''' </summary>
    Private Function GetFieldInfo(ByVal dtTable As DataTable) As Boolean
        Try
            aobjFields.Clear()

            Dim cnt As Integer
            Dim intPosition As Integer = 0
            ' Rows are taken in the order the schema table returns them. Position comes from
            ' ORDINAL_POSITION, not from this loop, so the order of aobjFields does not matter to
            ' CreateDBF.
            For Each row As DataRow In dtTable.Rows
                Dim field As New clsDbfField

                Dim strFName As String = row("COLUMN_NAME").ToString 'column name
                ' Only DATA_TYPE codes 131, 5 and 4 map to N. Every other code, including integer
                ' and datetime, becomes C and is written as text.
                Dim strFType As String

                'column type (char or numeric)
                If CInt(row("DATA_TYPE")) = 130 Then 'wide char
                    strFType = "C"
                ElseIf CInt(row("DATA_TYPE")) = 202 Then 'wide varchar
                    strFType = "C"
                ElseIf CInt(row("DATA_TYPE")) = 129 Then 'char
                    strFType = "C"
                ElseIf CInt(row("DATA_TYPE")) = 200 Then 'varchar
                    strFType = "C"
                ElseIf CInt(row("DATA_TYPE")) = 131 Then 'decimal
                    strFType = "N"
                ElseIf CInt(row("DATA_TYPE")) = 5 Then 'double
                    strFType = "N"
                ElseIf CInt(row("DATA_TYPE")) = 4 Then 'single
                    strFType = "N"
                ElseIf CInt(row("DATA_TYPE")) = 7 Then 'datetime
                    strFType = "C"
                ElseIf CInt(row("DATA_TYPE")) = 3 Then 'integer
                    strFType = "C"
                Else
                    strFType = "C"
                End If
                Dim intMultiStatus As Integer = CInt(row("DATA_TYPE"))
                Dim intYesNo As Integer
                Dim str1 As String = CType(intMultiStatus, OleDbType).ToString
                ' A DBNull maximum length turns into an empty string through ToString. The C
                ' branch below then replaces it with 255, which is what numeric-like columns
                ' mapped to C, such as integer or datetime, usually receive.
                Dim strFLen As String = row("CHARACTER_MAXIMUM_LENGTH").ToString 'column length
                Dim strNull As String = row("IS_NULLABLE").ToString 'column null allow
                ' ORDINAL_POSITION is 1-based. It is shifted to zero-based before being stored in
                ' fldPos.
                Dim intFPosition As Integer = CInt(row("ORDINAL_POSITION").ToString)
                ' These start as "0" through implicit conversion. A C field keeps them unused, and
                ' an N field with a DBNull precision ends up with length 0.
                Dim strNumericPrecision As String = 0
                Dim strNumericScale As String = 0
                If strFType.ToUpper = "N" Then
                    If IsDBNull(row("NUMERIC_PRECISION")) = False Then
                        strNumericPrecision = row("NUMERIC_PRECISION")
                    End If

                    ' When the scale is DBNull, a double column (code 5) gets 5 decimals. Single
                    ' columns keep scale 0.
                    If IsDBNull(row("NUMERIC_SCALE")) = False Then
                        strNumericScale = row("NUMERIC_SCALE")
                    Else
                        If CInt(row("DATA_TYPE")) = 5 Then
                            strNumericScale = 5
                        End If
                    End If
                End If
                Dim intNumericPrecision As Integer
                Dim intNumericScale As Integer

                ' Eleven bytes, the size of the .dbf descriptor name slot. The loop fills at most
                ' the first 10, so the last byte always stays 0.
                Dim bytes(10) As Byte
                strFName = strFName.Trim.ToUpper

                Dim j As Integer = 0
                Dim i As Integer
                Dim strCharacter As String
                ' Copies up to 10 characters of the uppercased name as character codes, then
                ' writes a 0 after a shorter name and stops. For example, ABC gives 65 66 67
                ' followed by eight zero bytes, and EASTCOORDINATE keeps only EASTCOORDI.
                For i = 0 To bytes.Length - 2
                    If i < strFName.Length Then
                        strCharacter = strFName.Chars(j)
                        bytes(i) = Asc(strFName.Chars(j))
                        j += 1
                    Else
                        bytes(i) = CByte(0)
                        Exit For
                    End If
                Next

                Dim fldType As Byte = Asc(strFType)
                Dim fldDec As Byte = 0

                ' An empty length from a DBNull schema value becomes 255, the largest length a
                ' one-byte .dbf length slot can hold.
                If strFType.ToUpper = "C" Then 'fldlen = char length
                    If IsNothing(strFLen) Then
                        strFLen = 255
                    Else
                        If strFLen = "" Then
                            strFLen = 255
                        End If
                    End If
                ElseIf strFType.ToUpper = "N" Then 'flden = total numeric length
                    ' CByte throws for a precision or scale above 255. The Catch then makes the
                    ' whole call return False, even if other columns are fine.
                    intNumericPrecision = CByte(strNumericPrecision)
                    intNumericScale = CByte(strNumericScale)
                End If

                field.fldName = strFName
                field.FieldNameBtye = bytes
                field.fldType = strFType
                If strFType.ToUpper = "C" Then

                    field.fldLength = CInt(strFLen)
                    field.fldDecimal = 0
                ElseIf strFType.ToUpper = "D" Then
                    field.fldLength = 8
                    field.fldDecimal = 0
                Else
                    field.fldLength = CInt(strNumericPrecision)
                    field.fldDecimal = CInt(strNumericScale)
                End If
                ' CreateDBF matches this zero-based position against reader column indexes. Its
                ' SELECT * must therefore return columns in ORDINAL_POSITION order.
                field.fldPos = intFPosition - 1

                'put record in arraylist
                aobjFields.Add(field)
                cnt += 1
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the .shp and .shx files from extents and points the caller supplies, and uses no
    ''' module fields. Extents go into the header exactly as given, so the caller must compute them.
    ''' Items in aGivenLocationGroup are read late-bound through LocationEast and LocationNorth.
    ''' Returns False and shows the error if anything throws.
    ''' </summary>
    Public Function CreateShapeFile(ByVal strGivenFolder As String, ByVal strGivenFileName As String, ByVal dblGivenX_Max As Double, ByVal dblGivenX_Min As Double, ByVal dblGivenY_Max As Double, ByVal dblGivenY_Min As Double, ByVal aGivenLocationGroup As ArrayList) As Boolean
        Try
            Dim shpStream As StreamWriter
            Dim shxStream As StreamWriter
            Dim shpBinary As BinaryWriter
            Dim shxBinary As BinaryWriter
            Dim FileCode As Integer
            Dim FileCodeBytes As Byte()
            Dim zeroBytes As Byte()
            Dim FileLength As Integer
            Dim FileLengthBytes As Byte()
            Dim FileVersion As Integer
            Dim FileVersionBytes As Byte()
            Dim ShpTypeID As Integer
            Dim ShpTypeIDBytes As Byte()

            'Open a file stream for writing
            shpStream = New StreamWriter(strGivenFolder & "\" & strGivenFileName & ".shp")
            ' Each path is created or overwritten. Only the underlying streams are written,
            ' through the two BinaryWriters created next.
            shxStream = New StreamWriter(strGivenFolder & "\" & strGivenFileName & ".shx")
            'Specify a binary writer
            shpBinary = New BinaryWriter(shpStream.BaseStream)
            shxBinary = New BinaryWriter(shxStream.BaseStream)

            'File code
            FileCode = 9994
            FileCodeBytes = System.BitConverter.GetBytes(FileCode)
            ' The file code and file length are big-endian in the header. BitConverter gives
            ' little-endian bytes on a little-endian host, so reversing them yields big-endian.
            FileCodeBytes = convertEndian(FileCodeBytes)
            shpBinary.Write(FileCodeBytes)
            shxBinary.Write(FileCodeBytes)

            Dim dim_five_zero As Integer = 0
            ' Five 4-byte zeros fill bytes 4 through 23, so the file length lands at byte 24.
            zeroBytes = System.BitConverter.GetBytes(dim_five_zero)
            shpBinary.Write(zeroBytes)
            shxBinary.Write(zeroBytes)

            shpBinary.Write(zeroBytes)
            shxBinary.Write(zeroBytes)

            shpBinary.Write(zeroBytes)
            shxBinary.Write(zeroBytes)

            shpBinary.Write(zeroBytes)
            shxBinary.Write(zeroBytes)

            shpBinary.Write(zeroBytes)
            shxBinary.Write(zeroBytes)
            'File length
            FileLength = 100
            ' 100 is only a placeholder at bytes 24 to 27. The true length in words is written
            ' over it after all records.
            FileLengthBytes = System.BitConverter.GetBytes(FileLength)
            FileLengthBytes = convertEndian(FileLengthBytes)
            shpBinary.Write(FileLengthBytes)
            shxBinary.Write(FileLengthBytes)
            'Version
            FileVersion = 1000
            ' Version and shape type are written without convertEndian, because this part of the
            ' header is little-endian.
            FileVersionBytes = System.BitConverter.GetBytes(FileVersion)
            shpBinary.Write(FileVersionBytes)
            shxBinary.Write(FileVersionBytes)
            'ShpTypeID
            ShpTypeID = 1
            ' Shape type 1 is a point. Records with no location use type 0 in their own content,
            ' not in this header.
            ShpTypeIDBytes = System.BitConverter.GetBytes(ShpTypeID)
            shpBinary.Write(ShpTypeIDBytes)
            shxBinary.Write(ShpTypeIDBytes)

            'file dimensions
            Dim dblx_Max As Double = dblGivenX_Max
            ' Z and M ranges are written as zero because only X and Y are stored. The eight
            ' doubles bring both headers to exactly 100 bytes.
            Dim dbly_Max As Double = dblGivenY_Max
            Dim dblx_Min As Double = dblGivenX_Min
            Dim dbly_Min As Double = dblGivenY_Min
            Dim dblZmin As Double = 0
            Dim dblZmax As Double = 0
            Dim dblMmin As Double = 0
            Dim dblMmax As Double = 0

            'Xmin
            shpBinary.Write(BitConverter.GetBytes(dblx_Min))
            shxBinary.Write(BitConverter.GetBytes(dblx_Min))
            'Ymin
            shpBinary.Write(BitConverter.GetBytes(dbly_Min))
            shxBinary.Write(BitConverter.GetBytes(dbly_Min))
            'Xmax
            shpBinary.Write(BitConverter.GetBytes(dblx_Max))
            shxBinary.Write(BitConverter.GetBytes(dblx_Max))
            'Ymax
            shpBinary.Write(BitConverter.GetBytes(dbly_Max))
            shxBinary.Write(BitConverter.GetBytes(dbly_Max))
            'Zmin
            shpBinary.Write(BitConverter.GetBytes(dblZmin))
            shxBinary.Write(BitConverter.GetBytes(dblZmin))
            'Zmax
            shpBinary.Write(BitConverter.GetBytes(dblZmax))
            shxBinary.Write(BitConverter.GetBytes(dblZmax))
            'Mmin
            shpBinary.Write(BitConverter.GetBytes(dblMmin))
            shxBinary.Write(BitConverter.GetBytes(dblMmin))
            'Mmax
            shpBinary.Write(BitConverter.GetBytes(dblMmax))
            shxBinary.Write(BitConverter.GetBytes(dblMmax))

            Dim intRecordIndex As Integer = 0
            ' Record numbers start at 1. Offsets are counted in 16-bit words, so 50 points just
            ' past the 100-byte header.
            Dim intContentStartOffset As Integer = 50

            For i As Integer = 0 To aGivenLocationGroup.Count - 1
                ' A coordinate exactly equal to 0 on either axis gives a null record instead of a
                ' point. A location at (0, 250) is therefore written as null, and the record
                ' number still advances so numbering stays gapless.
                If aGivenLocationGroup(i).LocationEast = 0 Or aGivenLocationGroup(i).LocationNorth = 0 Then

                    'add null record
                    Dim recordNumberNull As Integer = intRecordIndex + 1 'increment record number after every write
                    Dim numberNull As Byte() = System.BitConverter.GetBytes(recordNumberNull)
                    numberNull = convertEndian(numberNull)
                    intRecordIndex += 1
                    ' A null record is the 8-byte record header plus a 4-byte shape type, 12 bytes
                    ' or 6 words, which is what the offset advances by; its content length is the
                    ' shape type alone, 2 words.
                    Dim contentStartBytesNull As Byte() = System.BitConverter.GetBytes(intContentStartOffset)
                    contentStartBytesNull = convertEndian(contentStartBytesNull)
                    'content record (null)
                    intContentStartOffset += 6
                    'write record offest to .shx file
                    shxBinary.Write(contentStartBytesNull)
                    ' write record num to .shp file
                    shpBinary.Write(numberNull)

                    ' Content for a null record is the shape type 0 alone, 4 bytes.
                    Dim nullType As Integer = 0
                    Dim nullTypeByte As Byte() = System.BitConverter.GetBytes(nullType)
                    Dim nullLength As Integer = 2
                    Dim nullLengthBytes As Byte() = System.BitConverter.GetBytes(nullLength)
                    nullLengthBytes = convertEndian(nullLengthBytes)
                    'write content length
                    shpBinary.Write(nullLengthBytes)
                    shxBinary.Write(nullLengthBytes)
                    'write content record (null)
                    shpBinary.Write(nullTypeByte)
                Else
                    'add data record
                    Dim aux_dblx As Double = aGivenLocationGroup(i).LocationEast
                    Dim aux_dbly As Double = aGivenLocationGroup(i).LocationNorth

                    Dim recordNumber As Integer = intRecordIndex + 1 'increment record number after every write
                    ' Point content is the shape type plus two doubles, 4 + 8 + 8 = 20 bytes = 10
                    ' words. With the 8-byte header a record is 14 words. So for point, null,
                    ' point, the .shx offsets are 50, 64 and 70.
                    Dim pointLength As Integer = 10
                    Dim number As Byte() = System.BitConverter.GetBytes(recordNumber)
                    number = convertEndian(number)
                    intRecordIndex += 1

                    ' The offset is captured before it is advanced, so each .shx entry points at
                    ' the start of its own record header.
                    Dim contentStartBytes As Byte() = System.BitConverter.GetBytes(intContentStartOffset)
                    contentStartBytes = convertEndian(contentStartBytes)
                    'content record (point)
                    intContentStartOffset += 14
                    'write record offest to .shx file
                    shxBinary.Write(contentStartBytes)
                    ' write record num to .shp file
                    shpBinary.Write(number)

                    ' The type and both doubles are written little-endian with no reversal. Only
                    ' the record number and content length are big-endian.
                    Dim pointType As Integer = 1
                    Dim pointTypeBytes As Byte() = System.BitConverter.GetBytes(pointType)

                    Dim dblX As Byte() = System.BitConverter.GetBytes(aux_dblx)
                    Dim dblY As Byte() = System.BitConverter.GetBytes(aux_dbly)

                    Dim pointLengthBytes As Byte() = System.BitConverter.GetBytes(pointLength)
                    pointLengthBytes = convertEndian(pointLengthBytes)
                    'write content length
                    shpBinary.Write(pointLengthBytes)
                    shxBinary.Write(pointLengthBytes)
                    'write content record (point)
                    shpBinary.Write(pointTypeBytes)
                    shpBinary.Write(dblX)
                    shpBinary.Write(dblY)
                End If
            Next

            'go back to position 24
            shpBinary.Seek(24, SeekOrigin.Begin)
            'write new file length (in words = 2 bytes = int32)
            FileLength = shpBinary.BaseStream.Length / 2  'BASESTREAM.LENGTH IN BYTES/2 (words)
            ' The stream length in bytes halved gives words. Every write is a multiple of 4 bytes,
            ' so the division is exact. Three points give a 184-byte .shp (92 words) and a
            ' 124-byte .shx (62 words).
            FileLengthBytes = System.BitConverter.GetBytes(FileLength)
            FileLengthBytes = convertEndian(FileLengthBytes)
            shpBinary.Write(FileLengthBytes)
            shpBinary.Flush()
            ' Closing the BinaryWriter also closes the base stream, so the .shp is complete on
            ' disk before the .shx is patched.
            shpBinary.Close()

            'go back to position 24
            shxBinary.Seek(24, SeekOrigin.Begin)
            'write new file length (in words = 2 bytes = int32)
            FileLength = shxBinary.BaseStream.Length / 2  'BASESTREAM.LENGTH IN BYTES/2 (words)
            FileLengthBytes = System.BitConverter.GetBytes(FileLength)
            FileLengthBytes = convertEndian(FileLengthBytes)
            shxBinary.Write(FileLengthBytes)
            shxBinary.Flush()
            shxBinary.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same layout as the public overload, but the extents and points come from
    ''' strSelectedTableName through the module fields set by Table2Arc. A failed coordinate query
    ''' or read shows the error and returns False once both files are closed.
    ''' </summary>
    Private Function CreateShapeFile() As Boolean
        Try
            Dim strConnectionString As String
            Dim strSQLx_Max As String
            Dim strSQLy_Max As String
            Dim strSQLx_Min As String
            Dim strSQLy_Min As String


            Dim shpStream As StreamWriter
            Dim shxStream As StreamWriter
            Dim shpBinary As BinaryWriter
            Dim shxBinary As BinaryWriter
            Dim FileCode As Integer
            Dim bytes As Byte()
            Dim FileLength As Integer
            Dim FileVersion As Integer
            Dim ShpTypeID As Integer
            Dim IndexLength As Integer
            Dim RecNumber As Integer
            Dim Content() As Byte

            Dim dblx_Max As Double
            Dim dbly_Max As Double
            Dim dblx_Min As Double
            Dim dbly_Min As Double

            'Open a file stream for writing
            shpStream = New StreamWriter(strOutputPath & "\" & strOutputName & ".shp")
            ' Same file creation and 100-byte header as the public overload. Only the source of
            ' the extents and points differs.
            shxStream = New StreamWriter(strOutputPath & "\" & strOutputName & ".shx")
            'Specify a binary writer
            shpBinary = New BinaryWriter(shpStream.BaseStream)
            shxBinary = New BinaryWriter(shxStream.BaseStream)

            'File code
            FileCode = 9994
            bytes = System.BitConverter.GetBytes(FileCode)
            bytes = convertEndian(bytes)
            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            Dim dim_five_zero As Integer = 0
            bytes = System.BitConverter.GetBytes(dim_five_zero)
            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            shpBinary.Write(bytes)
            shxBinary.Write(bytes)
            'File length
            FileLength = 100
            bytes = System.BitConverter.GetBytes(FileLength)
            bytes = convertEndian(bytes)
            shpBinary.Write(bytes)
            shxBinary.Write(bytes)
            'Version
            FileVersion = 1000
            bytes = System.BitConverter.GetBytes(FileVersion)
            shpBinary.Write(bytes)
            shxBinary.Write(bytes)
            'ShpTypeID
            ShpTypeID = 1
            bytes = System.BitConverter.GetBytes(ShpTypeID)
            shpBinary.Write(bytes)
            shxBinary.Write(bytes)

            'get max, min of x and y from database
            strSQLx_Max = "SELECT Max(EastCoordinate) FROM " & strSelectedTableName
            ' The table name is joined straight into each query. Table2Arc has already confirmed
            ' that both coordinate columns exist.
            strSQLy_Max = "SELECT Max(NorthCoordinate) FROM " & strSelectedTableName
            strSQLx_Min = "SELECT Min(EastCoordinate) FROM " & strSelectedTableName
            strSQLy_Min = "SELECT Min(NorthCoordinate) FROM " & strSelectedTableName

            'Zmin, Zmax, Mmin and Mmax
            Dim dblZmin As Double = 0
            Dim dblZmax As Double = 0
            Dim dblMmin As Double = 0
            Dim dblMmax As Double = 0

            'Get extents
            Dim cnAux As New OleDb.OleDbConnection
            Dim cmdAux As New OleDb.OleDbCommand
            ' Starts True and is cleared by either inner Catch. It becomes the return value, so
            ' the files are always finished even when a read fails.
            Dim blnCoordinatesRead As Boolean = True

            g_objConnString.ConnectionFilePath = strDBPath
            strConnectionString = g_objConnString.ConnectionString
            cnAux.ConnectionString = strConnectionString


            Try
                cmdAux.CommandText = strSQLx_Max
                cmdAux.Connection = cnAux

                cnAux.Open()

                ' Max or Min over an empty table, or over an all-null column, returns DBNull. In
                ' that case the extent keeps its Double default of 0. Each query runs twice, once
                ' for the DBNull test and once to read the value.
                If cmdAux.ExecuteScalar Is DBNull.Value Then
                Else
                    dblx_Max = cmdAux.ExecuteScalar
                End If

                cmdAux.CommandText = strSQLy_Max
                If cmdAux.ExecuteScalar Is DBNull.Value Then
                Else
                    dbly_Max = cmdAux.ExecuteScalar
                End If

                cmdAux.CommandText = strSQLx_Min
                If cmdAux.ExecuteScalar Is DBNull.Value Then
                Else
                    dblx_Min = cmdAux.ExecuteScalar
                End If

                cmdAux.CommandText = strSQLy_Min
                If cmdAux.ExecuteScalar Is DBNull.Value Then
                Else
                    dbly_Min = cmdAux.ExecuteScalar
                End If
            Catch ex As Exception
                ' After a failed extent query all four extents are reset to 0, so the header still
                ' gets a consistent box and writing continues.
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnCoordinatesRead = False
                dblx_Max = 0
                dbly_Max = 0
                dblx_Min = 0
                dbly_Min = 0
            Finally
                ' The connection is closed here so the second Try can open cnAux again for the
                ' coordinate reader.
                cnAux.Close()
            End Try

            'Xmin
            shpBinary.Write(BitConverter.GetBytes(dblx_Min))

            shxBinary.Write(BitConverter.GetBytes(dblx_Min))

            'Ymin
            shpBinary.Write(BitConverter.GetBytes(dbly_Min))

            shxBinary.Write(BitConverter.GetBytes(dbly_Min))

            'Xmax
            shpBinary.Write(BitConverter.GetBytes(dblx_Max))
            shxBinary.Write(BitConverter.GetBytes(dblx_Max))


            'Ymax
            shpBinary.Write(BitConverter.GetBytes(dbly_Max))

            shxBinary.Write(BitConverter.GetBytes(dbly_Max))

            'Zmin
            shpBinary.Write(BitConverter.GetBytes(dblZmin))

            shxBinary.Write(BitConverter.GetBytes(dblZmin))

            'Zmax
            shpBinary.Write(BitConverter.GetBytes(dblZmax))

            shxBinary.Write(BitConverter.GetBytes(dblZmax))

            'Mmin
            shpBinary.Write(BitConverter.GetBytes(dblMmin))

            shxBinary.Write(BitConverter.GetBytes(dblMmin))

            'Mmax
            shpBinary.Write(BitConverter.GetBytes(dblMmax))
            shxBinary.Write(BitConverter.GetBytes(dblMmax))

            Dim intRecordIndex As Integer = 0
            Dim intContentStartOffset As Integer = 50

            'get all east coords and north coords
            Dim strSQL As String

            ' Reads every row in whatever order the provider returns it. That order becomes the
            ' record order in both files.
            strSQL = "SELECT EASTCOORDINATE, NORTHCOORDINATE FROM " & strSelectedTableName

            Try
                cmdAux.CommandText = strSQL
                cmdAux.Connection = cnAux
                ' The command and connection from the extent queries are reused. cnAux was closed
                ' above, so it must be opened again.
                cnAux.Open()
                Dim recordSet As OleDbDataReader
                recordSet = cmdAux.ExecuteReader

                While recordSet.Read
                    ' Only DBNull makes a null record here. Unlike the public overload, a
                    ' coordinate of exactly 0 is written as a real point.
                    If IsDBNull(recordSet.Item(0)) = True Or IsDBNull(recordSet.Item(1)) = True Then

                        'add null record

                        'offset 50 (file header)

                        Dim recordNumberNull As Integer = intRecordIndex + 1 'increment record number after every write
                        Dim numberNull As Byte() = System.BitConverter.GetBytes(recordNumberNull)
                        numberNull = convertEndian(numberNull)
                        intRecordIndex += 1
                        Dim contentStartNull As Integer = intContentStartOffset
                        Dim contentStartBytesNull As Byte() = System.BitConverter.GetBytes(contentStartNull)
                        contentStartBytesNull = convertEndian(contentStartBytesNull)
                        'content record (null)
                        intContentStartOffset += 6
                        'write record offest to .shx file
                        shxBinary.Write(contentStartBytesNull)
                        ' write record num to .shp file
                        shpBinary.Write(numberNull)

                        Dim nullType As Integer = 0
                        Dim nullTypeByte As Byte() = System.BitConverter.GetBytes(nullType)
                        Dim nullLength As Integer = 2
                        Dim nullLengthBytes As Byte() = System.BitConverter.GetBytes(nullLength)
                        nullLengthBytes = convertEndian(nullLengthBytes)
                        'write content length
                        shpBinary.Write(nullLengthBytes)
                        shxBinary.Write(nullLengthBytes)
                        'write content record (null)
                        shpBinary.Write(nullTypeByte)
                    Else
                        'add data record

                        Dim aux_dblx As Double = recordSet.Item(0)
                        ' Late-bound conversion to Double. A value that cannot be converted
                        ' throws, and the inner Catch stops reading, but the records written so
                        ' far stay in the files.
                        Dim aux_dbly As Double = recordSet.Item(1)
                        ' offset 50 (file header)
                        'record number

                        Dim recordNumber As Integer = intRecordIndex + 1 'increment record number after every write
                        Dim pointLength As Integer = 10
                        Dim number As Byte() = System.BitConverter.GetBytes(recordNumber)

                        number = convertEndian(number)

                        intRecordIndex += 1
                        ' The value written is the offset in 16-bit words before the advance: 50
                        ' for the first record, then 64 after a point or 56 after a null.
                        Dim contentStart As Integer = intContentStartOffset

                        'content start offset (in bytes) 1st time = 50 + 8 =58

                        Dim contentStartBytes As Byte() = System.BitConverter.GetBytes(contentStart)
                        contentStartBytes = convertEndian(contentStartBytes)
                        'content record (point)
                        intContentStartOffset += 14
                        'write record offest to .shx file
                        shxBinary.Write(contentStartBytes)
                        ' write record num to .shp file
                        shpBinary.Write(number)

                        Dim pointType As Integer = 1
                        Dim pointTypeBytes As Byte() = System.BitConverter.GetBytes(pointType)

                        Dim dblX As Byte() = System.BitConverter.GetBytes(aux_dblx)
                        Dim dblY As Byte() = System.BitConverter.GetBytes(aux_dbly)

                        Dim pointLengthBytes As Byte() = System.BitConverter.GetBytes(pointLength)
                        pointLengthBytes = convertEndian(pointLengthBytes)
                        'write content length
                        shpBinary.Write(pointLengthBytes)
                        shxBinary.Write(pointLengthBytes)
                        'write content record (point)
                        shpBinary.Write(pointTypeBytes)
                        shpBinary.Write(dblX)
                        shpBinary.Write(dblY)

                    End If

                End While

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnCoordinatesRead = False
            Finally
                cnAux.Close()
            End Try

            'go back to position 24
            shpBinary.Seek(24, SeekOrigin.Begin)
            'write new file length (in words = 2 bytes = int32)
            FileLength = shpBinary.BaseStream.Length / 2  'BASESTREAM.LENGTH IN BYTES/2 (words)
            ' Patches the true .shp length in words over the placeholder, using the same rule as
            ' the public overload.
            bytes = System.BitConverter.GetBytes(FileLength)
            bytes = convertEndian(bytes)
            shpBinary.Write(bytes)
            shpBinary.Flush()
            shpBinary.Close()

            'go back to position 24
            shxBinary.Seek(24, SeekOrigin.Begin)
            'write new file length (in words = 2 bytes = int32)
            FileLength = shxBinary.BaseStream.Length / 2  'BASESTREAM.LENGTH IN BYTES/2 (words)
            bytes = System.BitConverter.GetBytes(FileLength)
            bytes = convertEndian(bytes)
            shxBinary.Write(bytes)
            shxBinary.Flush()
            shxBinary.Close()

            ' Returns False if either database step failed, even though both files were closed
            ' with valid headers. Table2Arc then adds its own generation-failed message.
            Return blnCoordinatesRead
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reverses the array in place and returns the same instance. The caller's array is therefore
    ''' changed too, which is why callers simply reassign the result.
    ''' </summary>
    Private Function convertEndian(ByVal byteArray As Byte()) As Byte()
        Try
            Array.Reverse(byteArray)
            Return byteArray
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes a .dbf file with a 32-byte header, one 32-byte descriptor per entry in aobjFields, a
    ''' terminator byte, and then one fixed-width record per row of strSelectedTableName. Depends on
    ''' Table2Arc's module fields and GetFieldInfo's field list. FileMode.CreateNew throws if the
    ''' .dbf already exists, and that is reported and returned as False.
    ''' </summary>
    Private Function CreateDBF() As Boolean
        Dim strConnectionString As String
        'Attempt to write to dbf
        Try

            Dim dbfStream As FileStream
            Dim dbfBinary As BinaryWriter
            Dim FileTypeParadox As Byte
            Dim YY As String
            Dim MM As Byte
            Dim DD As Byte
            Dim DYDateByte As Byte()
            'Open a file stream for writing
            dbfStream = New FileStream(strOutputPath & "\" & strOutputName & ".dbf", FileMode.CreateNew)
            'Specify a binary writer
            dbfBinary = New BinaryWriter(dbfStream)

            'File code
            FileTypeParadox = 3
            ' The first header byte is the file-type value. The three date bytes follow, then 28
            ' zeros, to make the 32-byte header.
            dbfBinary.Write(FileTypeParadox)


            'Today's date
            Dim intYY As Integer
            Dim intMM As Integer
            Dim intDD As Integer

            Dim dtToday As Date = Date.Today
            intDD = dtToday.Day
            intMM = dtToday.Month
            intYY = dtToday.Year

            ' The last two year digits are prefixed with 1, so a two-digit year of 07 becomes
            ' "107" and then byte 107.
            YY = "1" & intYY.ToString.Substring(intYY.ToString.Length - 2)
            Dim strHex As String
            strHex = Hex(intDD)
            ' Hex followed by a hex parse gives back the same number. Day 25 becomes "19" and
            ' parses back to 25, so DD and MM simply hold the day and month.
            DD = CType(Integer.Parse(strHex, System.Globalization.NumberStyles.HexNumber), Byte)
            strHex = Hex(intMM)
            MM = CType(Integer.Parse(strHex, System.Globalization.NumberStyles.HexNumber), Byte)

            dbfBinary.Write(CByte(CInt(YY)))
            dbfBinary.Write(MM)
            dbfBinary.Write(DD)


            '*******************
            'bytenum 4-7 : Number of records in table (unknown yet...)
            '**********************
            'bytenum 8-9 : Length of header structure
            '**********************
            'bytenum 10-11 : Length of each record (unknown yet...)
            '**********************
            'bytenum 12-31: reserved for dBASE.
            dbfBinary.Write(CByte(0))
            ' Twenty-eight zero bytes cover bytes 4 to 31. The record count (bytes 4 to 7) and the
            ' two lengths (bytes 8 to 11) are patched later.
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))

            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))
            dbfBinary.Write(CByte(0))

            '**********************

            'Bytes 32-n: Field subrecords
            '(32 Bytes for each word)

            Dim fildEnd As Byte = 0
            ' For each index from 0, the inner loop writes the field whose fldPos equals it, so
            ' descriptors come out in column order whatever the list order is. An index with no
            ' matching fldPos writes nothing.
            For i As Integer = 0 To aobjFields.Count - 1

                For Each field As clsDbfField In aobjFields
                    If field.fldPos = i Then
                        'subrecord[0..10]: field name (11 bytes)
                        dbfBinary.Write(field.FieldNameBtye)
                        '1 byte as fldType

                        Dim fldType As Byte = Asc(field.fldType)
                        ' Each descriptor is 11 name bytes, the type, 4 zeros, the length, the
                        ' decimal count and 14 zeros, 32 bytes in total.
                        Dim fldLen As Byte
                        Dim fldDec As Byte

                        'reserved for multi-user dBASE
                        dbfBinary.Write(fldType)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)

                        ' CByte throws above 255. GetFieldInfo's 255 default for text fits
                        ' exactly.
                        fldLen = CByte(field.fldLength)
                        dbfBinary.Write(fldLen)
                        fldDec = CByte(field.fldDecimal)
                        dbfBinary.Write(fldDec)

                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)

                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)
                        dbfBinary.Write(fildEnd)

                    End If
                Next


            Next
            Dim fildEndByte As Byte = 13
            ' Ends the descriptor array. The header then runs from the start of the file up to and
            ' including this byte.
            dbfBinary.Write(fildEndByte)

            'Every record begins with a byte. A byte has a value of 32 if
            'the record has not been marked for deletion, or 42 (*) if it
            'has been marked.
            'After the byte above:
            'For every field, write data
            Dim totalFieldLength As Integer = 1 'one byte at the beginning of each field
            ' Record length is one deletion-flag byte plus every field width. A 255-wide C field
            ' and a 10-wide N field give 266.
            For Each field As clsDbfField In aobjFields
                totalFieldLength += field.fldLength 'the '\0' byte included in the length
            Next

            dbfBinary.Flush()

            'adjust the filesize as well
            Dim filesizeByte(1) As Byte
            ' Splits the stream length minus one into low and high bytes. With two fields the
            ' stream is 32 + 64 + 1 = 97 bytes, so 96 and 0 are written.
            filesizeByte(0) = dbfBinary.BaseStream.Length - 1 - Math.Floor((dbfBinary.BaseStream.Length - 1) / 256) * 256
            filesizeByte(1) = CByte(Math.Floor((dbfBinary.BaseStream.Length - 1) / 256))

            'adjust the bytenum 8-9 and 10-11
            dbfBinary.Seek(8, SeekOrigin.Begin)
            ' 266 splits into low byte 10 and high byte 1. These two bytes go right after the two
            ' written at position 8, filling bytes 8 to 11.
            Dim recordLengthByte(1) As Byte
            recordLengthByte(0) = CByte(totalFieldLength - Math.Floor((totalFieldLength) / 256) * 256)
            recordLengthByte(1) = CByte(Math.Floor((totalFieldLength) / 256))

            dbfBinary.Write(filesizeByte)
            dbfBinary.Write(recordLengthByte)
            ' Returns to the end so records are appended after the terminator byte.
            dbfBinary.Seek(0, SeekOrigin.End)

            Dim cnt As Integer

            Dim strSQL As String
            strSQL = "SELECT * From " & strSelectedTableName

            Dim cn As OleDbConnection
            Dim cmd As OleDbCommand

            cn = New OleDbConnection
            cmd = New OleDbCommand

            ' Builds its own provider string from strDBPath instead of going through
            ' g_objConnString.
            Dim strProvider As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDBPath

            cn.ConnectionString = strProvider

            Try

                Dim sb As New System.Text.StringBuilder
                cmd.CommandText = strSQL
                cmd.Connection = cn
                cn.Open()
                Dim recordSet As OleDbDataReader
                recordSet = cmd.ExecuteReader

                ' Every row yields one record of exactly the header record length: a flag byte
                ' plus each field padded to its fldLength.
                While recordSet.Read = True

                    'add a space in the byte-array
                    'for "record-not-flagged-for-deletion"
                    'Also, need to add 32 (blank) if no data for a given field or null ('\0')

                    'Every record begins with a byte. A byte has a value of 32 if
                    'the record has not been marked for deletion, or 42 (*) if it
                    'has been marked.
                    Dim blankByte As Byte = 32
                    dbfBinary.Write(blankByte)

                    Dim strItem As String = ""
                    ' k is both the reader column index and the fldPos searched for, so the field
                    ' order in SELECT * must match the schema ordinals.
                    For k As Integer = 0 To aobjFields.Count - 1
                        If IsDBNull(recordSet.Item(k)) = False Then
                            For Each field As clsDbfField In aobjFields

                                If k = field.fldPos Then

                                    ' A value whose string form is empty is written as fldLength
                                    ' spaces, the same as a DBNull value.
                                    If CStr(recordSet.Item(k)) <> "" Then
                                        strItem = CStr(recordSet.Item(k))

                                        'pad number with zeros left (prefix)
                                        'or pad characters with white space right (suffix)

                                        If field.fldType.ToUpper = "N" Then

                                            ' Numbers go in right-aligned as text of exactly
                                            ' fldLength bytes. padNumber also turns a zero value
                                            ' into spaces.
                                            Dim abString As Byte() = padNumber(field.fldLength, _
                                                                               field.fldDecimal, _
                                                                               strItem)
                                            dbfBinary.Write(abString)


                                        ElseIf field.fldType.ToUpper = "C" Then

                                            'charByteArray(0...46) is an array of byte
                                            Dim charByteArray As Byte() = ConvertToBinary(strItem, field.fldLength)
                                            ' Text is cut or padded with spaces to exactly
                                            ' fldLength bytes, so every record keeps the same
                                            ' width.
                                            dbfBinary.Write(charByteArray)


                                        ElseIf field.fldType.ToUpper = "D" Then
                                            'convert dd/mm/yyyy date into yymmdd format
                                            Dim validDate As String = convertDate(strItem)
                                            Dim abString1(field.fldLength) As Byte
                                            For j As Integer = 0 To validDate.Length - 1
                                                abString1(j) = Asc(validDate.Chars(j))
                                            Next
                                            dbfBinary.Write(abString1)
                                        End If
                                    Else
                                        strItem = "<null>"
                                        'write a space ' for character, # for numeric
                                        Dim ch As String = ""
                                        If k = field.fldPos Then
                                            Dim nullChar(field.fldLength - 1) As Byte

                                            For i As Integer = 0 To nullChar.Length - 1
                                                nullChar(i) = CByte(32)
                                            Next
                                            dbfBinary.Write(nullChar)
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                        Else 'data is null
                            strItem = "<null>"
                            'write a space ' for character, # for numeric
                            Dim ch As String = ""
                            ' For a DBNull value, every field with this fldPos gets fldLength
                            ' spaces.
                            For Each field As clsDbfField In aobjFields
                                If k = field.fldPos Then
                                    Dim nullChar(field.fldLength - 1) As Byte

                                    For i As Integer = 0 To nullChar.Length - 1
                                        nullChar(i) = CByte(32)
                                    Next
                                    dbfBinary.Write(nullChar)
                                End If
                            Next

                        End If
                    Next

                    ' Counts each row read. The total is patched into bytes 4 to 7 after the end
                    ' marker is written.
                    cnt += 1
                End While

                recordSet.Close()

            Catch ex As Exception
                ' Errors from the data query are shown here but not passed up. The file is still
                ' finished with the rows counted so far, and the method returns True.
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cn.Close()
            End Try

            Dim endofFileByte As Byte = 26
            ' The end-of-file byte goes at the current end before the writer seeks back. The count
            ' at position 4 is written little-endian as a 4-byte Int32.
            dbfBinary.Write(endofFileByte)

            'go back to position 4
            dbfBinary.Seek(4, SeekOrigin.Begin)
            'write new count
            dbfBinary.Write(BitConverter.GetBytes(cnt))


            dbfBinary.Flush()
            dbfBinary.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns exactly fieldLength bytes of text. For example, with length 10 and 2 decimals,
    ''' "3.14159" rounds to "3.14" and becomes six spaces then 3.14, while "2.5" is padded right to
    ''' 8 as "2.5" plus five spaces, then left to 10.
    ''' </summary>
    Private Function padNumber(ByVal fieldLength As Integer, ByVal decimals As Integer, ByVal Value As String) As Byte()

        Dim intAux As Integer
        Dim intDecValue As Integer

        'Compose byte array of paramenter fieldLength_full
        Dim charByteArrayFullZeros(fieldLength - 1) As Byte
        Dim i As Integer
        ' A value equal to 0 is written as all spaces, not as a digit. CDbl throws for non-numeric
        ' text, and that is caught by CreateDBF.
        If CDbl(Value) = 0 Then
            For i = 0 To charByteArrayFullZeros.Length - 1
                charByteArrayFullZeros(i) = CByte(32)
            Next i
            Return charByteArrayFullZeros
        Else

            ' Round and CStr follow the current culture. If the separator is not a period, IndexOf
            ' returns -1 and only left padding applies.
            Value = CStr(Math.Round(CDbl(Value), decimals))
            'Locate the position of the decimal point "."
            intAux = Value.IndexOf(".")

            If intAux > 0 Then
                'fill spaces to the right if does not match decimal places
                intDecValue = Value.Length - intAux - 1
                If intDecValue <> decimals Then
                    ' Right padding is applied only when the shown decimal count differs from
                    ' decimals, and only up to fieldLength minus 2 characters.
                    Value = Value.PadRight(fieldLength - 2, " ")
                End If
            End If
            'PadLeft
            If Value.Length < fieldLength Then
                ' Text already at or beyond fieldLength is left alone, and the copy below keeps
                ' only its first fieldLength characters.
                Value = Value.PadLeft(fieldLength, " ")
            End If

            ' Copies exactly fieldLength character codes, so the returned array always matches the
            ' field width.
            For i = 0 To charByteArrayFullZeros.Length - 1
                charByteArrayFullZeros(i) = Asc(Value.Chars(i))
            Next i
            Return charByteArrayFullZeros
        End If
    End Function

    ''' <summary>
    ''' Returns inputLen bytes: the string's character codes, cut at inputLen and padded with spaces
    ''' (32). ABC with length 5 gives 65 66 67 32 32. If a conversion throws, the message is shown
    ''' and the array is returned as filled so far, with zeros after that point.
    ''' </summary>
    Private Function ConvertToBinary(ByVal inputString As String, ByVal inputLen As Integer) As Byte()
        'Compose byte array of paramenter inputLen
        Dim charByteArray(inputLen - 1) As Byte
        Try
            Dim i As Integer

            ' The loop runs over inputLen, not over the string length, so longer text is cut and
            ' shorter text is padded in one pass.
            For i = 0 To inputLen - 1
                If i < inputString.Length Then
                    Dim strCharacter As String = CStr(inputString.Chars(i))
                    charByteArray(i) = Asc(strCharacter)
                Else
                    charByteArray(i) = CByte(32)
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return charByteArray
    End Function

    ''' <summary>
    ''' Splits on slashes and returns Nothing unless there are exactly three parts. It joins the
    ''' first token of the third part, the second part, and the first part, adding a leading 0 to
    ''' the last two when they are below 10. Parts 4, 9 and "2001 00:00" give 20010904. Double.Parse
    ''' throws on non-numeric parts.
    ''' </summary>
    Private Function convertDate(ByVal inputDate As String) As String
        Dim strString As String
        Dim strMM As String
        Dim strDD As String
        Dim strYY As String
        strString = CStr(inputDate)
        Dim strs() As String = strString.Split("/")
        If strs.Length <> 3 Then
            Return Nothing
        Else
            ' Splitting on a space drops any time of day that follows the third part.
            Dim strDDYYYY As String() = strs(2).Split(" ")
            strDD = strDDYYYY(0)
            strMM = strs(1)
            strYY = strs(0)

            If Double.Parse(strMM) < 10 Then
                strMM = "0" & strMM
            End If

            If Double.Parse(strYY) < 10 Then
                strYY = "0" & strYY
            End If
            Return strDD & strMM & strYY
        End If
    End Function

    ''' <summary>
    ''' Truncates every entry whose ToString is longer than 10 to its first 10 characters in upper
    ''' case. When that candidate equals an entry at or before the current one, a numeric suffix
    ''' replaces the tail. Each renamed entry's FieldValidValue moves into FieldName and the short
    ''' name takes its place, all through late binding. intReturnTotalFixed reports how many entries
    ''' were renamed.
    ''' </summary>
    Public Sub MakeShortFieldNameForDBF(ByRef aGivenFieldList As ArrayList, ByRef intReturnTotalFixed As Integer)
        Try
            Dim j As Integer
            ' One counter serves the whole list, so suffixes keep rising across renamed fields:
            ' the first clash gets 1, the next 2, and so on.
            Dim intNumIndex As Integer = 1
            Dim strAuxFieldName As String = ""

            ' Reset on entry, so the count covers only this call even though it is passed ByRef.
            intReturnTotalFixed = 0
            For j = 0 To aGivenFieldList.Count - 1
                'check if field name length exceeds 10
                If Len(aGivenFieldList(j).ToString) > intMaxFieldLengeth Then

                    ' Mid is 1-based. The candidate is characters 1 to 10, upper-cased for the
                    ' case-insensitive comparison below.
                    strAuxFieldName = Mid(aGivenFieldList(j).ToString, 1, intMaxFieldLengeth).ToUpper()
                    Dim i As Integer
                    intReturnTotalFixed = intReturnTotalFixed + 1

                    ' Scans backwards from the current entry to the first one and stops at the
                    ' first match. Each candidate therefore gets at most one suffix.
                    For i = j To 0 Step -1
                        If strAuxFieldName = aGivenFieldList(i).ToString.ToUpper() Then
                            ' Below 10 the suffix replaces the last character, so ABCDEFGHIJ
                            ' becomes ABCDEFGHI1. From 10 up, two characters are replaced, so the
                            ' name stays 10 long.
                            If intNumIndex < 10 Then
                                strAuxFieldName = Mid(strAuxFieldName, 1, intMaxFieldLengeth - 1) & intNumIndex.ToString
                            Else
                                strAuxFieldName = Mid(strAuxFieldName, 1, intMaxFieldLengeth - 2) & intNumIndex.ToString
                            End If
                            intNumIndex += 1
                            Exit For
                        End If

                    Next
                    ' FieldName must be assigned before FieldValidValue is overwritten, or the
                    ' previous value would be lost.
                    aGivenFieldList(j).FieldName = aGivenFieldList(j).FieldValidValue
                    aGivenFieldList(j).FieldValidValue = strAuxFieldName
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the name is at most 10 characters and PassNameChecking accepts it.
    ''' Each rejection shows an information message that names the field and returns False.
    ''' </summary>
    Public Function FieldNameCheckingForDBF(ByRef strReturnFieldName As String) As Boolean
        'check field name before getting underneath
        Try
            Dim original As String
            ' Len of Nothing is 0, so a null name passes this length test and goes on to
            ' PassNameChecking.
            If Len(strReturnFieldName) > intMaxFieldLengeth Then
                MessageBox.Show("The maximum length of a field name in dBase is 10, your field name (" & strReturnFieldName & ") is too long, please try again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The message below quotes this copy, taken before the name is handed to
            ' PassNameChecking.
            original = strReturnFieldName

            'should not have any characters other than letters, _ or numbers

            If Not PassNameChecking(strReturnFieldName, True) Then
                MessageBox.Show("Field name should not have any speical characters, your field name (" & original & ") is invalid, please try again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module 'modShapeFileWriter
End Namespace
