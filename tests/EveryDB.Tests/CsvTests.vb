Imports System.IO

''' <summary>
''' The CSV export of the SQL tab (frmOutCSV), from a query against PostgreSQL.
''' </summary>
Public Class CsvTests
    ''' <summary>
    ''' Two rows are inserted whose Origin values need CSV quoting: one holds a comma and the other
    ''' holds double quotes.
    ''' </summary>
    <Fact>
    Public Sub QueryRowsComeOutAsCsvLinesWithSpecialValuesQuoted()
        Using con As IDbConnection = TestDb.Open("BAMEIORIGIN")
            TestDb.Execute(con, "INSERT INTO BAMEIORIGIN (Kettonum, Bamei, Origin) VALUES " &
                                "('2019100001', 'テスト', '風, 光'), ('2019100002', 'ウマ', '""冠""名')")
            Dim file As String = Path.GetTempFileName()
            Try
                ' exportCsv should return the count of data rows, which is 2 here because the
                ' header line is not counted.
                Assert.Equal(2, frmOutCSV.exportCsv(file, "SELECT Kettonum, Bamei, Origin FROM BAMEIORIGIN ORDER BY Kettonum"))

                ' PostgreSQL folds the unquoted column names to lower case. The comma value is
                ' wrapped in quotes, and the quotes around 冠 are doubled inside a quoted field.
                ' The file is read back as code page 932.
                Assert.Equal(New String() {"kettonum,bamei,origin", "2019100001,テスト,""風, 光""", "2019100002,ウマ,""""""冠""""名"""},
                             System.IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding(932)))
            Finally
                System.IO.File.Delete(file)
            End Try
        End Using
    End Sub
End Class
