''' <summary>
''' Holds an ordered list of CDataFrame objects and exports them as delimited text. ToCSV writes one
''' header row, naming columns from the first frame's parameters, and then one row per frame. Each
''' row starts with the frame's index as a time value, followed by each parameter's raw text.
''' </summary>
Public Class CDataFrames
    Inherits ArrayList

    Public Enum Delimiter
        Space
        Tab
        Comma
    End Enum

    Public Enum Scaling
        Raw
        Scaled
    End Enum

    Public Enum Base
        Base10 = 2
        Base16 = 1
    End Enum

    Public Sub ToCSV(ByVal strFileName As String, Optional ByVal eDelimiter As Delimiter = Delimiter.Comma)
        Dim objFrame As CDataFrame
        Dim Pm As CParameter
        Dim fTime As Single
        Dim strDelimiter As String
        Dim strLine As String
        ' Passing False overwrites any existing file. The Finally block closes the writer even if
        ' building a row throws.
        Dim sw As IO.StreamWriter = New IO.StreamWriter(strFileName, False)
        Try

            strLine = ""
            fTime = 0.0
            strDelimiter = ""

            Select Case eDelimiter
                Case Delimiter.Space : strDelimiter = " "
                Case Delimiter.Tab : strDelimiter = ControlChars.Tab
                Case Delimiter.Comma : strDelimiter = ","
            End Select

            strLine = "Time" & strDelimiter     'Header

            ' Column names come only from the first frame, so the list must hold at least one
            ' frame. Columns line up only if later frames list their parameters in the same order.
            For Each Pm In CType(Me(0), CDataFrame).Parameters
                strLine = strLine & Pm.Name & strDelimiter
            Next Pm

            sw.WriteLine(strLine)

            strLine = ""

            For Each objFrame In Me
                ' The time column is the zero-based row count, written as a Single: 0, 1, 2 and so
                ' on.
                strLine = fTime.ToString & strDelimiter
                For Each Pm In objFrame.Parameters
                    ' Writes the unparsed RawString, not Value. Every field gets a delimiter after
                    ' it, so each line ends with a trailing delimiter.
                    strLine = strLine & Pm.RawString & strDelimiter
                Next Pm

                sw.WriteLine(strLine)
                strLine = ""
                fTime = fTime + 1
            Next

        Finally
            sw.Close()
        End Try
    End Sub

End Class
